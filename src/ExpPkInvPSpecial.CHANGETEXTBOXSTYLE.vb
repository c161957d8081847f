' Writes BorderStyle.FixedSingle into the BorderStyle property of 509 controls that this form
' holds as fields. It takes no arguments, returns nothing, reads no other state and makes no
' decisions. The fields fall into nine name runs, TxtNbr and Text1 through Text8, and each name is
' a prefix followed by a decimal index that starts at 0. The only state involved is those control
' fields. They must already refer to live controls when the method runs, so a caller has to invoke
' it after the form's controls are created.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives each listed entry box a plain one-pixel border by naming every box in turn. There is
    ''' no loop over the form's Controls collection, so a box added in the designer keeps its
    ''' designer border until a line for it is added here. A box that is renamed or deleted in the
    ''' designer without editing this list stops the project from compiling, because each name is a
    ''' direct field reference. Each assignment touches one box and does not depend on the others,
    ''' so their order has no effect. Calling the method again only writes the same value, so it can
    ''' be repeated after the form reloads or redraws.
    ''' </summary>
    Public Sub CHANGETEXTBOXSTYLE()
        ' The TxtNbr run covers suffixes 0 through 5, which is six boxes. The highest suffix here
        ' is 5, while the TextN runs below go much higher. A TxtNbr6 would need its own line.
        TxtNbr0.BorderStyle = BorderStyle.FixedSingle
        ' Every line in this method reads a form field, so each field must already hold a control.
        ' If one of them is Nothing, that line throws NullReferenceException and no later line
        ' runs. The boxes handled before it, such as TxtNbr0 when the failure comes here, keep
        ' their new border while all later ones keep their old one.
        TxtNbr1.BorderStyle = BorderStyle.FixedSingle
        TxtNbr2.BorderStyle = BorderStyle.FixedSingle
        TxtNbr3.BorderStyle = BorderStyle.FixedSingle
        TxtNbr4.BorderStyle = BorderStyle.FixedSingle
        ' TxtNbr5 is the sixth and last box of the TxtNbr run. The TxtNbr prefix differs from the
        ' TextN prefix at its second letter, so no TxtNbr name can clash with a name in the runs
        ' below, however far either side's index grows.
        TxtNbr5.BorderStyle = BorderStyle.FixedSingle

        ' Names in the Text1 run are "Text1" followed by an index with no separator. Text19 is
        ' index 9 and Text110 is index 10, not a separate series. The run covers indexes 0 through
        ' 110, which is 111 boxes. It ends at Text1110, the same top index as the Text4 and Text8
        ' runs.
        Text10.BorderStyle = BorderStyle.FixedSingle
        ' Text11 is index 1 of the Text1 run. A text search for Text11 also matches Text110
        ' through Text119 and Text1100 through Text1110, which makes 22 names, only one of them
        ' index 1. A find-and-replace aimed at this one box must match whole words, or it will
        ' also rewrite up to 21 other lines.
        Text11.BorderStyle = BorderStyle.FixedSingle
        Text12.BorderStyle = BorderStyle.FixedSingle
        Text13.BorderStyle = BorderStyle.FixedSingle
        Text14.BorderStyle = BorderStyle.FixedSingle
        Text15.BorderStyle = BorderStyle.FixedSingle
        Text16.BorderStyle = BorderStyle.FixedSingle
        Text17.BorderStyle = BorderStyle.FixedSingle
        Text18.BorderStyle = BorderStyle.FixedSingle
        ' This closes the single-digit block. Indexes 0 through 9 give 10 boxes, and the remaining
        ' 101 of the run's 111 come from the two- and three-digit blocks below.
        Text19.BorderStyle = BorderStyle.FixedSingle
        ' From here the index has two digits, so the names get one character longer. Text110
        ' through Text199 are indexes 10 through 99, which is 90 boxes. Sorting these names as
        ' text would put Text110 before Text12 and hide gaps, so any check for a missing line
        ' should go by the index, not by the spelling.
        Text110.BorderStyle = BorderStyle.FixedSingle
        ' To read a box's index, strip the five characters Text1 and take the rest as a decimal
        ' number. Text111 leaves 11, Text145 leaves 45 and Text1110 leaves 110. Index 0 is written
        ' as a single 0, as in Text10, and no other index has a leading zero.
        Text111.BorderStyle = BorderStyle.FixedSingle
        Text112.BorderStyle = BorderStyle.FixedSingle
        Text113.BorderStyle = BorderStyle.FixedSingle
        Text114.BorderStyle = BorderStyle.FixedSingle
        Text115.BorderStyle = BorderStyle.FixedSingle
        Text116.BorderStyle = BorderStyle.FixedSingle
        Text117.BorderStyle = BorderStyle.FixedSingle
        Text118.BorderStyle = BorderStyle.FixedSingle
        Text119.BorderStyle = BorderStyle.FixedSingle
        ' Text120 is index 20. Indexes start at 0, so the box at index n is box n + 1 of its run,
        ' and this is the 21st box of Text1.
        Text120.BorderStyle = BorderStyle.FixedSingle
        Text121.BorderStyle = BorderStyle.FixedSingle
        Text122.BorderStyle = BorderStyle.FixedSingle
        Text123.BorderStyle = BorderStyle.FixedSingle
        Text124.BorderStyle = BorderStyle.FixedSingle
        Text125.BorderStyle = BorderStyle.FixedSingle
        Text126.BorderStyle = BorderStyle.FixedSingle
        Text127.BorderStyle = BorderStyle.FixedSingle
        Text128.BorderStyle = BorderStyle.FixedSingle
        Text129.BorderStyle = BorderStyle.FixedSingle
        Text130.BorderStyle = BorderStyle.FixedSingle
        Text131.BorderStyle = BorderStyle.FixedSingle
        Text132.BorderStyle = BorderStyle.FixedSingle
        Text133.BorderStyle = BorderStyle.FixedSingle
        Text134.BorderStyle = BorderStyle.FixedSingle
        Text135.BorderStyle = BorderStyle.FixedSingle
        Text136.BorderStyle = BorderStyle.FixedSingle
        Text137.BorderStyle = BorderStyle.FixedSingle
        Text138.BorderStyle = BorderStyle.FixedSingle
        Text139.BorderStyle = BorderStyle.FixedSingle
        Text140.BorderStyle = BorderStyle.FixedSingle
        Text141.BorderStyle = BorderStyle.FixedSingle
        Text142.BorderStyle = BorderStyle.FixedSingle
        Text143.BorderStyle = BorderStyle.FixedSingle
        Text144.BorderStyle = BorderStyle.FixedSingle
        Text145.BorderStyle = BorderStyle.FixedSingle
        Text146.BorderStyle = BorderStyle.FixedSingle
        Text147.BorderStyle = BorderStyle.FixedSingle
        Text148.BorderStyle = BorderStyle.FixedSingle
        Text149.BorderStyle = BorderStyle.FixedSingle
        ' Text150 is index 50. The two-digit block holds 90 names, so a missing line anywhere
        ' between Text110 and Text199 would show up as 89 lines in that block instead of 90.
        Text150.BorderStyle = BorderStyle.FixedSingle
        Text151.BorderStyle = BorderStyle.FixedSingle
        Text152.BorderStyle = BorderStyle.FixedSingle
        Text153.BorderStyle = BorderStyle.FixedSingle
        Text154.BorderStyle = BorderStyle.FixedSingle
        Text155.BorderStyle = BorderStyle.FixedSingle
        Text156.BorderStyle = BorderStyle.FixedSingle
        Text157.BorderStyle = BorderStyle.FixedSingle
        Text158.BorderStyle = BorderStyle.FixedSingle
        Text159.BorderStyle = BorderStyle.FixedSingle
        Text160.BorderStyle = BorderStyle.FixedSingle
        Text161.BorderStyle = BorderStyle.FixedSingle
        Text162.BorderStyle = BorderStyle.FixedSingle
        Text163.BorderStyle = BorderStyle.FixedSingle
        Text164.BorderStyle = BorderStyle.FixedSingle
        Text165.BorderStyle = BorderStyle.FixedSingle
        Text166.BorderStyle = BorderStyle.FixedSingle
        Text167.BorderStyle = BorderStyle.FixedSingle
        Text168.BorderStyle = BorderStyle.FixedSingle
        Text169.BorderStyle = BorderStyle.FixedSingle
        Text170.BorderStyle = BorderStyle.FixedSingle
        Text171.BorderStyle = BorderStyle.FixedSingle
        Text172.BorderStyle = BorderStyle.FixedSingle
        Text173.BorderStyle = BorderStyle.FixedSingle
        Text174.BorderStyle = BorderStyle.FixedSingle
        Text175.BorderStyle = BorderStyle.FixedSingle
        Text176.BorderStyle = BorderStyle.FixedSingle
        Text177.BorderStyle = BorderStyle.FixedSingle
        Text178.BorderStyle = BorderStyle.FixedSingle
        Text179.BorderStyle = BorderStyle.FixedSingle
        Text180.BorderStyle = BorderStyle.FixedSingle
        Text181.BorderStyle = BorderStyle.FixedSingle
        Text182.BorderStyle = BorderStyle.FixedSingle
        Text183.BorderStyle = BorderStyle.FixedSingle
        Text184.BorderStyle = BorderStyle.FixedSingle
        Text185.BorderStyle = BorderStyle.FixedSingle
        Text186.BorderStyle = BorderStyle.FixedSingle
        Text187.BorderStyle = BorderStyle.FixedSingle
        Text188.BorderStyle = BorderStyle.FixedSingle
        Text189.BorderStyle = BorderStyle.FixedSingle
        Text190.BorderStyle = BorderStyle.FixedSingle
        Text191.BorderStyle = BorderStyle.FixedSingle
        Text192.BorderStyle = BorderStyle.FixedSingle
        Text193.BorderStyle = BorderStyle.FixedSingle
        Text194.BorderStyle = BorderStyle.FixedSingle
        Text195.BorderStyle = BorderStyle.FixedSingle
        Text196.BorderStyle = BorderStyle.FixedSingle
        Text197.BorderStyle = BorderStyle.FixedSingle
        Text198.BorderStyle = BorderStyle.FixedSingle
        ' Text199 is index 99, the last two-digit index. The run has now covered indexes 0 through
        ' 99, which is 10 + 90 = 100 boxes, and that leaves 11 for the three-digit block.
        Text199.BorderStyle = BorderStyle.FixedSingle
        ' Three-digit indexes start here. Text1100 through Text1110 are indexes 100 through 110,
        ' which is 11 boxes.
        Text1100.BorderStyle = BorderStyle.FixedSingle
        ' Text1101 is index 101. The index is everything after Text1, so this name is not index 1
        ' followed by a separate 01.
        Text1101.BorderStyle = BorderStyle.FixedSingle
        Text1102.BorderStyle = BorderStyle.FixedSingle
        Text1103.BorderStyle = BorderStyle.FixedSingle
        Text1104.BorderStyle = BorderStyle.FixedSingle
        Text1105.BorderStyle = BorderStyle.FixedSingle
        Text1106.BorderStyle = BorderStyle.FixedSingle
        Text1107.BorderStyle = BorderStyle.FixedSingle
        Text1108.BorderStyle = BorderStyle.FixedSingle
        Text1109.BorderStyle = BorderStyle.FixedSingle
        ' Text1110 is index 110 and closes the run at 111 boxes. Its spelling begins with Text111,
        ' the name of index 11, so a rename that matches name prefixes instead of whole names
        ' would catch both.
        Text1110.BorderStyle = BorderStyle.FixedSingle

        ' The Text4 run uses the same pattern as Text1: "Text4" followed by indexes 0 through 110,
        ' which is 111 boxes. A blank line splits it into several groups, but the groups change
        ' nothing at run time.
        Text40.BorderStyle = BorderStyle.FixedSingle
        ' Text41 is index 1 of the Text4 run. Indexes here are read after the five characters
        ' Text4, as in Text1, so Text41 is 1, Text410 is 10 and Text4100 is 100.
        Text41.BorderStyle = BorderStyle.FixedSingle
        Text42.BorderStyle = BorderStyle.FixedSingle
        Text43.BorderStyle = BorderStyle.FixedSingle
        Text44.BorderStyle = BorderStyle.FixedSingle
        Text45.BorderStyle = BorderStyle.FixedSingle
        Text46.BorderStyle = BorderStyle.FixedSingle
        Text47.BorderStyle = BorderStyle.FixedSingle
        Text48.BorderStyle = BorderStyle.FixedSingle
        ' Text49 is index 9, so this first group holds indexes 0 through 9, 10 boxes in all. That
        ' matches the single-digit block of Text1.
        Text49.BorderStyle = BorderStyle.FixedSingle

        ' The Text4 run continues with indexes 10 through 19. The break before this line is layout
        ' only.
        Text410.BorderStyle = BorderStyle.FixedSingle
        ' Text411 is index 11. A search for Text41 matches Text41, Text410 through Text419 and
        ' Text4100 through Text4110, which makes 22 names, and only one of them is index 1.
        Text411.BorderStyle = BorderStyle.FixedSingle
        Text412.BorderStyle = BorderStyle.FixedSingle
        Text413.BorderStyle = BorderStyle.FixedSingle
        Text414.BorderStyle = BorderStyle.FixedSingle
        Text415.BorderStyle = BorderStyle.FixedSingle
        Text416.BorderStyle = BorderStyle.FixedSingle
        Text417.BorderStyle = BorderStyle.FixedSingle
        Text418.BorderStyle = BorderStyle.FixedSingle
        ' Text419 is index 19. With the 10 single-digit boxes above, the run now covers indexes 0
        ' through 19, which is 20 boxes.
        Text419.BorderStyle = BorderStyle.FixedSingle


        ' The Text4 run continues from index 20 to its last line at Text4110, index 110.
        Text420.BorderStyle = BorderStyle.FixedSingle
        ' This unbroken group runs from Text420 to Text499, indexes 20 through 99, which is 80
        ' boxes. Text421 is index 21 and box 22 of the run.
        Text421.BorderStyle = BorderStyle.FixedSingle
        Text422.BorderStyle = BorderStyle.FixedSingle
        Text423.BorderStyle = BorderStyle.FixedSingle
        Text424.BorderStyle = BorderStyle.FixedSingle
        Text425.BorderStyle = BorderStyle.FixedSingle
        Text426.BorderStyle = BorderStyle.FixedSingle
        Text427.BorderStyle = BorderStyle.FixedSingle
        Text428.BorderStyle = BorderStyle.FixedSingle
        Text429.BorderStyle = BorderStyle.FixedSingle
        Text430.BorderStyle = BorderStyle.FixedSingle
        Text431.BorderStyle = BorderStyle.FixedSingle
        Text432.BorderStyle = BorderStyle.FixedSingle
        Text433.BorderStyle = BorderStyle.FixedSingle
        Text434.BorderStyle = BorderStyle.FixedSingle
        Text435.BorderStyle = BorderStyle.FixedSingle
        Text436.BorderStyle = BorderStyle.FixedSingle
        Text437.BorderStyle = BorderStyle.FixedSingle
        Text438.BorderStyle = BorderStyle.FixedSingle
        Text439.BorderStyle = BorderStyle.FixedSingle
        Text440.BorderStyle = BorderStyle.FixedSingle
        Text441.BorderStyle = BorderStyle.FixedSingle
        Text442.BorderStyle = BorderStyle.FixedSingle
        Text443.BorderStyle = BorderStyle.FixedSingle
        Text444.BorderStyle = BorderStyle.FixedSingle
        Text445.BorderStyle = BorderStyle.FixedSingle
        Text446.BorderStyle = BorderStyle.FixedSingle
        Text447.BorderStyle = BorderStyle.FixedSingle
        Text448.BorderStyle = BorderStyle.FixedSingle
        Text449.BorderStyle = BorderStyle.FixedSingle
        ' Text450 is index 50 and the 51st box of Text4. Text150 and Text850 hold the same index
        ' in the two other runs that stop at 110.
        Text450.BorderStyle = BorderStyle.FixedSingle
        Text451.BorderStyle = BorderStyle.FixedSingle
        Text452.BorderStyle = BorderStyle.FixedSingle
        Text453.BorderStyle = BorderStyle.FixedSingle
        Text454.BorderStyle = BorderStyle.FixedSingle
        Text455.BorderStyle = BorderStyle.FixedSingle
        Text456.BorderStyle = BorderStyle.FixedSingle
        Text457.BorderStyle = BorderStyle.FixedSingle
        Text458.BorderStyle = BorderStyle.FixedSingle
        Text459.BorderStyle = BorderStyle.FixedSingle
        Text460.BorderStyle = BorderStyle.FixedSingle
        Text461.BorderStyle = BorderStyle.FixedSingle
        Text462.BorderStyle = BorderStyle.FixedSingle
        Text463.BorderStyle = BorderStyle.FixedSingle
        Text464.BorderStyle = BorderStyle.FixedSingle
        Text465.BorderStyle = BorderStyle.FixedSingle
        Text466.BorderStyle = BorderStyle.FixedSingle
        Text467.BorderStyle = BorderStyle.FixedSingle
        Text468.BorderStyle = BorderStyle.FixedSingle
        Text469.BorderStyle = BorderStyle.FixedSingle
        Text470.BorderStyle = BorderStyle.FixedSingle
        Text471.BorderStyle = BorderStyle.FixedSingle
        Text472.BorderStyle = BorderStyle.FixedSingle
        Text473.BorderStyle = BorderStyle.FixedSingle
        Text474.BorderStyle = BorderStyle.FixedSingle
        ' Text475 is index 75. Its place inside the group that began at Text420 is 75 - 20 + 1 =
        ' 56.
        Text475.BorderStyle = BorderStyle.FixedSingle
        Text476.BorderStyle = BorderStyle.FixedSingle
        Text477.BorderStyle = BorderStyle.FixedSingle
        Text478.BorderStyle = BorderStyle.FixedSingle
        Text479.BorderStyle = BorderStyle.FixedSingle
        Text480.BorderStyle = BorderStyle.FixedSingle
        Text481.BorderStyle = BorderStyle.FixedSingle
        Text482.BorderStyle = BorderStyle.FixedSingle
        Text483.BorderStyle = BorderStyle.FixedSingle
        Text484.BorderStyle = BorderStyle.FixedSingle
        Text485.BorderStyle = BorderStyle.FixedSingle
        Text486.BorderStyle = BorderStyle.FixedSingle
        Text487.BorderStyle = BorderStyle.FixedSingle
        Text488.BorderStyle = BorderStyle.FixedSingle
        Text489.BorderStyle = BorderStyle.FixedSingle
        Text490.BorderStyle = BorderStyle.FixedSingle
        Text491.BorderStyle = BorderStyle.FixedSingle
        Text492.BorderStyle = BorderStyle.FixedSingle
        Text493.BorderStyle = BorderStyle.FixedSingle
        Text494.BorderStyle = BorderStyle.FixedSingle
        Text495.BorderStyle = BorderStyle.FixedSingle
        Text496.BorderStyle = BorderStyle.FixedSingle
        Text497.BorderStyle = BorderStyle.FixedSingle
        Text498.BorderStyle = BorderStyle.FixedSingle
        ' Text499 is index 99. The Text4 run has now reached 100 boxes: 10 in the first group, 10
        ' in the second and 80 in the third.
        Text499.BorderStyle = BorderStyle.FixedSingle
        ' Text4100 through Text4110 are indexes 100 through 110 of the Text4 run, which is 11
        ' boxes.
        Text4100.BorderStyle = BorderStyle.FixedSingle
        ' Text4101 is index 101. This three-digit tail has no blank line before it, unlike the
        ' earlier groups of this run. It covers the same 11 indexes as the tails of Text1 and
        ' Text8.
        Text4101.BorderStyle = BorderStyle.FixedSingle
        Text4102.BorderStyle = BorderStyle.FixedSingle
        Text4103.BorderStyle = BorderStyle.FixedSingle
        Text4104.BorderStyle = BorderStyle.FixedSingle
        Text4105.BorderStyle = BorderStyle.FixedSingle
        Text4106.BorderStyle = BorderStyle.FixedSingle
        Text4107.BorderStyle = BorderStyle.FixedSingle
        Text4108.BorderStyle = BorderStyle.FixedSingle
        Text4109.BorderStyle = BorderStyle.FixedSingle
        ' Text4110 is index 110 and the last box of Text4, so the run totals 10 + 10 + 80 + 11 =
        ' 111 boxes. A Text4111 would need its own line, as any index past the end of a run does.
        Text4110.BorderStyle = BorderStyle.FixedSingle


        ' The Text2 run covers indexes 0 through 50, which is 51 boxes. Text250 is the last name
        ' in this run, so a Text251 would not get a border until a line is added for it.
        Text20.BorderStyle = BorderStyle.FixedSingle
        ' Text21 is index 1 of the Text2 run. The highest index here is 50, so this run has no
        ' three-digit block, and every name in it is either six or seven characters long.
        Text21.BorderStyle = BorderStyle.FixedSingle
        Text22.BorderStyle = BorderStyle.FixedSingle
        Text23.BorderStyle = BorderStyle.FixedSingle
        Text24.BorderStyle = BorderStyle.FixedSingle
        Text25.BorderStyle = BorderStyle.FixedSingle
        Text26.BorderStyle = BorderStyle.FixedSingle
        Text27.BorderStyle = BorderStyle.FixedSingle
        Text28.BorderStyle = BorderStyle.FixedSingle
        Text29.BorderStyle = BorderStyle.FixedSingle
        ' Text210 is index 10. There is no blank line between the single- and two-digit indexes in
        ' this run, unlike Text4, so indexes 0 through 50 sit in one group of 51 lines.
        Text210.BorderStyle = BorderStyle.FixedSingle
        Text211.BorderStyle = BorderStyle.FixedSingle
        Text212.BorderStyle = BorderStyle.FixedSingle
        Text213.BorderStyle = BorderStyle.FixedSingle
        Text214.BorderStyle = BorderStyle.FixedSingle
        Text215.BorderStyle = BorderStyle.FixedSingle
        Text216.BorderStyle = BorderStyle.FixedSingle
        Text217.BorderStyle = BorderStyle.FixedSingle
        Text218.BorderStyle = BorderStyle.FixedSingle
        Text219.BorderStyle = BorderStyle.FixedSingle
        Text220.BorderStyle = BorderStyle.FixedSingle
        Text221.BorderStyle = BorderStyle.FixedSingle
        Text222.BorderStyle = BorderStyle.FixedSingle
        Text223.BorderStyle = BorderStyle.FixedSingle
        Text224.BorderStyle = BorderStyle.FixedSingle
        Text225.BorderStyle = BorderStyle.FixedSingle
        Text226.BorderStyle = BorderStyle.FixedSingle
        Text227.BorderStyle = BorderStyle.FixedSingle
        ' Text228 is index 28, and its place in the run is 28 + 1 = 29 because the run starts at
        ' index 0.
        Text228.BorderStyle = BorderStyle.FixedSingle
        Text229.BorderStyle = BorderStyle.FixedSingle
        Text230.BorderStyle = BorderStyle.FixedSingle
        Text231.BorderStyle = BorderStyle.FixedSingle
        Text232.BorderStyle = BorderStyle.FixedSingle
        Text233.BorderStyle = BorderStyle.FixedSingle
        Text234.BorderStyle = BorderStyle.FixedSingle
        Text235.BorderStyle = BorderStyle.FixedSingle
        Text236.BorderStyle = BorderStyle.FixedSingle
        Text237.BorderStyle = BorderStyle.FixedSingle
        Text238.BorderStyle = BorderStyle.FixedSingle
        Text239.BorderStyle = BorderStyle.FixedSingle
        ' Text240 is index 40. That equals the highest index of the Text3 run below, while Text2
        ' goes ten further to index 50.
        Text240.BorderStyle = BorderStyle.FixedSingle
        Text241.BorderStyle = BorderStyle.FixedSingle
        Text242.BorderStyle = BorderStyle.FixedSingle
        Text243.BorderStyle = BorderStyle.FixedSingle
        Text244.BorderStyle = BorderStyle.FixedSingle
        Text245.BorderStyle = BorderStyle.FixedSingle
        Text246.BorderStyle = BorderStyle.FixedSingle
        Text247.BorderStyle = BorderStyle.FixedSingle
        Text248.BorderStyle = BorderStyle.FixedSingle
        Text249.BorderStyle = BorderStyle.FixedSingle
        Text250.BorderStyle = BorderStyle.FixedSingle

        ' The Text3 run covers indexes 0 through 40, which is 41 boxes, ending at Text340. Blank
        ' lines split it at index 10 and index 20, but those breaks are layout only.
        Text30.BorderStyle = BorderStyle.FixedSingle
        ' Text31 is index 1 of the Text3 run. Text3 and Text2 differ only in the digit after Text,
        ' so a mistyped Text231 in place of Text331 still compiles. That line just sets an
        ' existing box a second time, which is harmless at run time. Meanwhile the intended box
        ' gets no line, so a missing line can hide behind a duplicate, and counting lines per run
        ' is the way to catch it.
        Text31.BorderStyle = BorderStyle.FixedSingle
        Text32.BorderStyle = BorderStyle.FixedSingle
        Text33.BorderStyle = BorderStyle.FixedSingle
        Text34.BorderStyle = BorderStyle.FixedSingle
        Text35.BorderStyle = BorderStyle.FixedSingle
        Text36.BorderStyle = BorderStyle.FixedSingle
        Text37.BorderStyle = BorderStyle.FixedSingle
        Text38.BorderStyle = BorderStyle.FixedSingle
        ' Text39 is index 9, the last box before the first blank line. That first group is indexes
        ' 0 through 9, which is 10 boxes.
        Text39.BorderStyle = BorderStyle.FixedSingle

        ' The Text3 run continues with indexes 10 through 19.
        Text310.BorderStyle = BorderStyle.FixedSingle
        ' Text311 is index 11. This middle group holds 10 boxes, so after Text319 the run has 20
        ' of its 41.
        Text311.BorderStyle = BorderStyle.FixedSingle
        Text312.BorderStyle = BorderStyle.FixedSingle
        Text313.BorderStyle = BorderStyle.FixedSingle
        Text314.BorderStyle = BorderStyle.FixedSingle
        Text315.BorderStyle = BorderStyle.FixedSingle
        Text316.BorderStyle = BorderStyle.FixedSingle
        Text317.BorderStyle = BorderStyle.FixedSingle
        Text318.BorderStyle = BorderStyle.FixedSingle
        Text319.BorderStyle = BorderStyle.FixedSingle

        ' The Text3 run continues from index 20 to its last line at Text340.
        Text320.BorderStyle = BorderStyle.FixedSingle
        ' Text321 is index 21. The last group runs from 20 through 40, which is 21 boxes, and that
        ' gives 10 + 10 + 21 = 41 for the run.
        Text321.BorderStyle = BorderStyle.FixedSingle
        Text322.BorderStyle = BorderStyle.FixedSingle
        Text323.BorderStyle = BorderStyle.FixedSingle
        Text324.BorderStyle = BorderStyle.FixedSingle
        Text325.BorderStyle = BorderStyle.FixedSingle
        Text326.BorderStyle = BorderStyle.FixedSingle
        Text327.BorderStyle = BorderStyle.FixedSingle
        Text328.BorderStyle = BorderStyle.FixedSingle
        Text329.BorderStyle = BorderStyle.FixedSingle
        ' Text330 is index 30 and the 31st box of Text3. Text730 below has the same index and is
        ' the last box of its run.
        Text330.BorderStyle = BorderStyle.FixedSingle
        Text331.BorderStyle = BorderStyle.FixedSingle
        Text332.BorderStyle = BorderStyle.FixedSingle
        Text333.BorderStyle = BorderStyle.FixedSingle
        Text334.BorderStyle = BorderStyle.FixedSingle
        Text335.BorderStyle = BorderStyle.FixedSingle
        Text336.BorderStyle = BorderStyle.FixedSingle
        Text337.BorderStyle = BorderStyle.FixedSingle
        Text338.BorderStyle = BorderStyle.FixedSingle
        Text339.BorderStyle = BorderStyle.FixedSingle
        Text340.BorderStyle = BorderStyle.FixedSingle


        ' The Text5 run covers indexes 0 through 20, which is 21 boxes, ending at Text520.
        Text50.BorderStyle = BorderStyle.FixedSingle
        ' Text51 is index 1 of Text5. At 21 boxes this is the shortest TextN run, and only TxtNbr,
        ' at 6, is shorter in this method.
        Text51.BorderStyle = BorderStyle.FixedSingle
        Text52.BorderStyle = BorderStyle.FixedSingle
        Text53.BorderStyle = BorderStyle.FixedSingle
        Text54.BorderStyle = BorderStyle.FixedSingle
        Text55.BorderStyle = BorderStyle.FixedSingle
        Text56.BorderStyle = BorderStyle.FixedSingle
        Text57.BorderStyle = BorderStyle.FixedSingle
        Text58.BorderStyle = BorderStyle.FixedSingle
        Text59.BorderStyle = BorderStyle.FixedSingle
        ' Text510 is index 10. There is no blank line between the single- and two-digit indexes
        ' here, so the whole Text5 run is one group of 21 lines.
        Text510.BorderStyle = BorderStyle.FixedSingle
        Text511.BorderStyle = BorderStyle.FixedSingle
        Text512.BorderStyle = BorderStyle.FixedSingle
        Text513.BorderStyle = BorderStyle.FixedSingle
        Text514.BorderStyle = BorderStyle.FixedSingle
        Text515.BorderStyle = BorderStyle.FixedSingle
        Text516.BorderStyle = BorderStyle.FixedSingle
        Text517.BorderStyle = BorderStyle.FixedSingle
        Text518.BorderStyle = BorderStyle.FixedSingle
        Text519.BorderStyle = BorderStyle.FixedSingle
        Text520.BorderStyle = BorderStyle.FixedSingle

        ' The Text6 run covers indexes 0 through 25, which is 26 boxes, ending at Text625. Blank
        ' lines split it at index 10 and index 20.
        Text60.BorderStyle = BorderStyle.FixedSingle
        ' Text61 is index 1 of Text6. The index is read after the five characters Text6, so
        ' Text625 is index 25 of this run, not a separate series.
        Text61.BorderStyle = BorderStyle.FixedSingle
        Text62.BorderStyle = BorderStyle.FixedSingle
        Text63.BorderStyle = BorderStyle.FixedSingle
        Text64.BorderStyle = BorderStyle.FixedSingle
        Text65.BorderStyle = BorderStyle.FixedSingle
        Text66.BorderStyle = BorderStyle.FixedSingle
        Text67.BorderStyle = BorderStyle.FixedSingle
        Text68.BorderStyle = BorderStyle.FixedSingle
        Text69.BorderStyle = BorderStyle.FixedSingle

        ' The Text6 run continues with indexes 10 through 19.
        Text610.BorderStyle = BorderStyle.FixedSingle
        ' Text611 is index 11. After Text619 this run has reached 20 boxes.
        Text611.BorderStyle = BorderStyle.FixedSingle
        Text612.BorderStyle = BorderStyle.FixedSingle
        Text613.BorderStyle = BorderStyle.FixedSingle
        Text614.BorderStyle = BorderStyle.FixedSingle
        Text615.BorderStyle = BorderStyle.FixedSingle
        Text616.BorderStyle = BorderStyle.FixedSingle
        Text617.BorderStyle = BorderStyle.FixedSingle
        Text618.BorderStyle = BorderStyle.FixedSingle
        Text619.BorderStyle = BorderStyle.FixedSingle

        ' The Text6 run ends with indexes 20 through 25, which is six boxes.
        Text620.BorderStyle = BorderStyle.FixedSingle
        ' Text621 is index 21. This last group is shorter than the ten-box groups above because
        ' the run stops at 25.
        Text621.BorderStyle = BorderStyle.FixedSingle
        Text622.BorderStyle = BorderStyle.FixedSingle
        Text623.BorderStyle = BorderStyle.FixedSingle
        Text624.BorderStyle = BorderStyle.FixedSingle
        ' Text625 is index 25 and the 26th box, which is 10 + 10 + 6.
        Text625.BorderStyle = BorderStyle.FixedSingle


        ' The Text7 run covers indexes 0 through 30, which is 31 boxes, ending at Text730.
        Text70.BorderStyle = BorderStyle.FixedSingle
        ' Text71 is index 1 of Text7. As in Text2 and Text5, there is no blank line inside this
        ' run, so indexes 0 through 30 follow one another without a break.
        Text71.BorderStyle = BorderStyle.FixedSingle
        Text72.BorderStyle = BorderStyle.FixedSingle
        Text73.BorderStyle = BorderStyle.FixedSingle
        Text74.BorderStyle = BorderStyle.FixedSingle
        Text75.BorderStyle = BorderStyle.FixedSingle
        Text76.BorderStyle = BorderStyle.FixedSingle
        Text77.BorderStyle = BorderStyle.FixedSingle
        Text78.BorderStyle = BorderStyle.FixedSingle
        Text79.BorderStyle = BorderStyle.FixedSingle
        ' Text710 is index 10 and the 11th box. The two-digit part of this run, Text710 through
        ' Text730, is 21 boxes, so the run totals 10 + 21 = 31.
        Text710.BorderStyle = BorderStyle.FixedSingle
        Text711.BorderStyle = BorderStyle.FixedSingle
        Text712.BorderStyle = BorderStyle.FixedSingle
        Text713.BorderStyle = BorderStyle.FixedSingle
        Text714.BorderStyle = BorderStyle.FixedSingle
        Text715.BorderStyle = BorderStyle.FixedSingle
        Text716.BorderStyle = BorderStyle.FixedSingle
        Text717.BorderStyle = BorderStyle.FixedSingle
        Text718.BorderStyle = BorderStyle.FixedSingle
        Text719.BorderStyle = BorderStyle.FixedSingle
        Text720.BorderStyle = BorderStyle.FixedSingle
        Text721.BorderStyle = BorderStyle.FixedSingle
        Text722.BorderStyle = BorderStyle.FixedSingle
        Text723.BorderStyle = BorderStyle.FixedSingle
        Text724.BorderStyle = BorderStyle.FixedSingle
        Text725.BorderStyle = BorderStyle.FixedSingle
        Text726.BorderStyle = BorderStyle.FixedSingle
        Text727.BorderStyle = BorderStyle.FixedSingle
        Text728.BorderStyle = BorderStyle.FixedSingle
        Text729.BorderStyle = BorderStyle.FixedSingle
        Text730.BorderStyle = BorderStyle.FixedSingle

        ' The Text8 run covers indexes 0 through 110, which is 111 boxes, the same length as Text1
        ' and Text4. Counting every run in this method gives 6 + 111 + 111 + 51 + 41 + 21 + 26 +
        ' 31 + 111 = 509 boxes.
        Text80.BorderStyle = BorderStyle.FixedSingle
        ' Text81 is index 1 of Text8, the last run in the method. Like Text1 and unlike Text4,
        ' this run has no blank lines, and only the comment before index 100 breaks it.
        Text81.BorderStyle = BorderStyle.FixedSingle
        Text82.BorderStyle = BorderStyle.FixedSingle
        Text83.BorderStyle = BorderStyle.FixedSingle
        Text84.BorderStyle = BorderStyle.FixedSingle
        Text85.BorderStyle = BorderStyle.FixedSingle
        Text86.BorderStyle = BorderStyle.FixedSingle
        Text87.BorderStyle = BorderStyle.FixedSingle
        Text88.BorderStyle = BorderStyle.FixedSingle
        Text89.BorderStyle = BorderStyle.FixedSingle
        ' Text810 is index 10 and the 11th box of Text8. Like every run here, Text8 starts at
        ' index 0 and skips none, so index n is line n + 1 of the run.
        Text810.BorderStyle = BorderStyle.FixedSingle
        Text811.BorderStyle = BorderStyle.FixedSingle
        Text812.BorderStyle = BorderStyle.FixedSingle
        Text813.BorderStyle = BorderStyle.FixedSingle
        Text814.BorderStyle = BorderStyle.FixedSingle
        Text815.BorderStyle = BorderStyle.FixedSingle
        Text816.BorderStyle = BorderStyle.FixedSingle
        Text817.BorderStyle = BorderStyle.FixedSingle
        Text818.BorderStyle = BorderStyle.FixedSingle
        Text819.BorderStyle = BorderStyle.FixedSingle
        Text820.BorderStyle = BorderStyle.FixedSingle
        Text821.BorderStyle = BorderStyle.FixedSingle
        Text822.BorderStyle = BorderStyle.FixedSingle
        Text823.BorderStyle = BorderStyle.FixedSingle
        Text824.BorderStyle = BorderStyle.FixedSingle
        Text825.BorderStyle = BorderStyle.FixedSingle
        Text826.BorderStyle = BorderStyle.FixedSingle
        Text827.BorderStyle = BorderStyle.FixedSingle
        Text828.BorderStyle = BorderStyle.FixedSingle
        Text829.BorderStyle = BorderStyle.FixedSingle
        Text830.BorderStyle = BorderStyle.FixedSingle
        Text831.BorderStyle = BorderStyle.FixedSingle
        Text832.BorderStyle = BorderStyle.FixedSingle
        Text833.BorderStyle = BorderStyle.FixedSingle
        Text834.BorderStyle = BorderStyle.FixedSingle
        Text835.BorderStyle = BorderStyle.FixedSingle
        Text836.BorderStyle = BorderStyle.FixedSingle
        Text837.BorderStyle = BorderStyle.FixedSingle
        Text838.BorderStyle = BorderStyle.FixedSingle
        Text839.BorderStyle = BorderStyle.FixedSingle
        Text840.BorderStyle = BorderStyle.FixedSingle
        Text841.BorderStyle = BorderStyle.FixedSingle
        Text842.BorderStyle = BorderStyle.FixedSingle
        Text843.BorderStyle = BorderStyle.FixedSingle
        Text844.BorderStyle = BorderStyle.FixedSingle
        Text845.BorderStyle = BorderStyle.FixedSingle
        Text846.BorderStyle = BorderStyle.FixedSingle
        Text847.BorderStyle = BorderStyle.FixedSingle
        Text848.BorderStyle = BorderStyle.FixedSingle
        Text849.BorderStyle = BorderStyle.FixedSingle
        ' Text850 is index 50 and the 51st box, which puts it at the midpoint of the Text8 run's
        ' first hundred boxes, counting indexes 0 through 99.
        Text850.BorderStyle = BorderStyle.FixedSingle
        Text851.BorderStyle = BorderStyle.FixedSingle
        Text852.BorderStyle = BorderStyle.FixedSingle
        Text853.BorderStyle = BorderStyle.FixedSingle
        Text854.BorderStyle = BorderStyle.FixedSingle
        Text855.BorderStyle = BorderStyle.FixedSingle
        Text856.BorderStyle = BorderStyle.FixedSingle
        Text857.BorderStyle = BorderStyle.FixedSingle
        Text858.BorderStyle = BorderStyle.FixedSingle
        Text859.BorderStyle = BorderStyle.FixedSingle
        Text860.BorderStyle = BorderStyle.FixedSingle
        Text861.BorderStyle = BorderStyle.FixedSingle
        Text862.BorderStyle = BorderStyle.FixedSingle
        Text863.BorderStyle = BorderStyle.FixedSingle
        Text864.BorderStyle = BorderStyle.FixedSingle
        Text865.BorderStyle = BorderStyle.FixedSingle
        Text866.BorderStyle = BorderStyle.FixedSingle
        Text867.BorderStyle = BorderStyle.FixedSingle
        Text868.BorderStyle = BorderStyle.FixedSingle
        Text869.BorderStyle = BorderStyle.FixedSingle
        Text870.BorderStyle = BorderStyle.FixedSingle
        Text871.BorderStyle = BorderStyle.FixedSingle
        Text872.BorderStyle = BorderStyle.FixedSingle
        Text873.BorderStyle = BorderStyle.FixedSingle
        Text874.BorderStyle = BorderStyle.FixedSingle
        Text875.BorderStyle = BorderStyle.FixedSingle
        Text876.BorderStyle = BorderStyle.FixedSingle
        Text877.BorderStyle = BorderStyle.FixedSingle
        Text878.BorderStyle = BorderStyle.FixedSingle
        Text879.BorderStyle = BorderStyle.FixedSingle
        Text880.BorderStyle = BorderStyle.FixedSingle
        Text881.BorderStyle = BorderStyle.FixedSingle
        Text882.BorderStyle = BorderStyle.FixedSingle
        Text883.BorderStyle = BorderStyle.FixedSingle
        Text884.BorderStyle = BorderStyle.FixedSingle
        Text885.BorderStyle = BorderStyle.FixedSingle
        Text886.BorderStyle = BorderStyle.FixedSingle
        Text887.BorderStyle = BorderStyle.FixedSingle
        Text888.BorderStyle = BorderStyle.FixedSingle
        Text889.BorderStyle = BorderStyle.FixedSingle
        Text890.BorderStyle = BorderStyle.FixedSingle
        Text891.BorderStyle = BorderStyle.FixedSingle
        Text892.BorderStyle = BorderStyle.FixedSingle
        Text893.BorderStyle = BorderStyle.FixedSingle
        Text894.BorderStyle = BorderStyle.FixedSingle
        Text895.BorderStyle = BorderStyle.FixedSingle
        Text896.BorderStyle = BorderStyle.FixedSingle
        Text897.BorderStyle = BorderStyle.FixedSingle
        Text898.BorderStyle = BorderStyle.FixedSingle
        ' Text899 is index 99. With it the run has 100 boxes, and the method has set 398 + 100 =
        ' 498 of its 509.
        Text899.BorderStyle = BorderStyle.FixedSingle
        ' Text8100 through Text8110 are indexes 100 through 110 of the Text8 run, which is 11
        ' boxes.
        Text8100.BorderStyle = BorderStyle.FixedSingle
        ' Text8101 is index 101. The method stands at 499 boxes after Text8100, and the lines
        ' through Text8110 bring that to 509.
        Text8101.BorderStyle = BorderStyle.FixedSingle
        Text8102.BorderStyle = BorderStyle.FixedSingle
        Text8103.BorderStyle = BorderStyle.FixedSingle
        Text8104.BorderStyle = BorderStyle.FixedSingle
        Text8105.BorderStyle = BorderStyle.FixedSingle
        Text8106.BorderStyle = BorderStyle.FixedSingle
        Text8107.BorderStyle = BorderStyle.FixedSingle
        Text8108.BorderStyle = BorderStyle.FixedSingle
        ' Text8109 is index 109, the second-to-last line. If Text8109 is Nothing, the exception
        ' comes after 507 boxes have been changed. If only Text8110 is Nothing, it comes after
        ' 508.
        Text8109.BorderStyle = BorderStyle.FixedSingle
        ' This is the last box this method changes. Any entry box on the form that is not named
        ' above keeps the border set for it elsewhere.
        Text8110.BorderStyle = BorderStyle.FixedSingle
    End Sub
End Class
