' Gives a long, fixed list of the form's boxes a single-line border, using one method that assigns
' FixedSingle to each box by its field name. The boxes fall into a six-box TxtNbr run and eight
' groups whose names are Text, then a one-digit prefix, then an index. The method handles the
' groups in the order 1, 4, 2, 3, 5, 6, 7, 8 rather than in prefix order, so a box is found by its
' prefix and not by where it sits in the list. Nothing is read or returned, and the method writes
' nothing but each box's BorderStyle property.
Partial Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets a single-line border on 509 text boxes, each named explicitly. Any text box not listed
    ''' here keeps whatever border it already had, so a new box added to the form needs its own line
    ''' in this list. Every assignment uses the same value, so calling the method again leaves the
    ''' form unchanged. The method only ever applies FixedSingle; nothing here restores the earlier
    ''' border, so undoing it takes separate assignments. No line reads another box, so the order of
    ''' the lines has no effect on the result. Each name must exist as a field of this form, or the
    ''' class will not compile. The fields must already hold their controls when this runs, or the
    ''' first missing one throws a NullReferenceException and the remaining boxes are left
    ''' unchanged.
    ''' </summary>
    Sub CHANGETEXTBOXSTYLE()
        'SPEC NBR
        Me.TxtNbr0.BorderStyle = BorderStyle.FixedSingle
        ' The spec-number boxes run from TxtNbr0 to TxtNbr5, six boxes in all.
        Me.TxtNbr1.BorderStyle = BorderStyle.FixedSingle
        ' Unlike the Text groups below, the TxtNbr run has no prefix digit, so the trailing digit
        ' alone is the box number and TxtNbr2 is simply box 2 of the run.
        Me.TxtNbr2.BorderStyle = BorderStyle.FixedSingle
        ' The BorderStyle enum also has None and Fixed3D, so changing the style used here means
        ' editing every one of the 509 lines, not just this run.
        Me.TxtNbr3.BorderStyle = BorderStyle.FixedSingle
        Me.TxtNbr4.BorderStyle = BorderStyle.FixedSingle
        ' TxtNbr5 ends the run, and 6 boxes are set at this point; start from this count when
        ' checking the running totals given further down.
        Me.TxtNbr5.BorderStyle = BorderStyle.FixedSingle

        '總重.淨重.總板數
        Me.Text10.BorderStyle = BorderStyle.FixedSingle
        ' This group is the prefix Text1 followed by an index from 0 to 110, which makes 111
        ' boxes. The first ten indices, 0 to 9, give the names Text10 to Text19.
        Me.Text11.BorderStyle = BorderStyle.FixedSingle
        ' Read every name in this group as Text, then the prefix digit 1, then whatever digits
        ' remain. Text12 therefore splits into prefix 1 and index 2.
        Me.Text12.BorderStyle = BorderStyle.FixedSingle
        Me.Text13.BorderStyle = BorderStyle.FixedSingle
        Me.Text14.BorderStyle = BorderStyle.FixedSingle
        Me.Text15.BorderStyle = BorderStyle.FixedSingle
        Me.Text16.BorderStyle = BorderStyle.FixedSingle
        Me.Text17.BorderStyle = BorderStyle.FixedSingle
        Me.Text18.BorderStyle = BorderStyle.FixedSingle
        ' Text19 closes the ten one-digit indices. In this group each block of lines holds a
        ' single tens digit of the index (0 to 9, 10 to 19 and so on), which differs from the
        ' block grouping used in the Text4 and Text8 groups.
        Me.Text19.BorderStyle = BorderStyle.FixedSingle

        ' From here the index has two digits, so Text110 is index 10 under the Text1 prefix.
        ' Text11 above is index 1. Read each name as prefix plus index, not as a single number.
        Me.Text110.BorderStyle = BorderStyle.FixedSingle
        ' Text111 is index 11, not the box Text11 from the block above. A plain text search for
        ' Text11 also matches Text110 to Text119 and Text1100 to Text1110, so match whole words
        ' when looking for one box.
        Me.Text111.BorderStyle = BorderStyle.FixedSingle
        Me.Text112.BorderStyle = BorderStyle.FixedSingle
        Me.Text113.BorderStyle = BorderStyle.FixedSingle
        Me.Text114.BorderStyle = BorderStyle.FixedSingle
        Me.Text115.BorderStyle = BorderStyle.FixedSingle
        Me.Text116.BorderStyle = BorderStyle.FixedSingle
        Me.Text117.BorderStyle = BorderStyle.FixedSingle
        Me.Text118.BorderStyle = BorderStyle.FixedSingle
        ' Text119 is index 19 and ends the block for indices 10 to 19.
        Me.Text119.BorderStyle = BorderStyle.FixedSingle

        ' Each block from here through Text199 holds indices n0 to n9 for one tens digit n.
        ' Text120 to Text129 are therefore indices 20 to 29.
        Me.Text120.BorderStyle = BorderStyle.FixedSingle
        Me.Text121.BorderStyle = BorderStyle.FixedSingle
        Me.Text122.BorderStyle = BorderStyle.FixedSingle
        Me.Text123.BorderStyle = BorderStyle.FixedSingle
        Me.Text124.BorderStyle = BorderStyle.FixedSingle
        Me.Text125.BorderStyle = BorderStyle.FixedSingle
        Me.Text126.BorderStyle = BorderStyle.FixedSingle
        Me.Text127.BorderStyle = BorderStyle.FixedSingle
        Me.Text128.BorderStyle = BorderStyle.FixedSingle
        Me.Text129.BorderStyle = BorderStyle.FixedSingle

        ' Text130 is index 30. In this group any index of 100 or more takes three digits, so a
        ' name with exactly three digits after Text always has a two-digit index.
        Me.Text130.BorderStyle = BorderStyle.FixedSingle
        Me.Text131.BorderStyle = BorderStyle.FixedSingle
        Me.Text132.BorderStyle = BorderStyle.FixedSingle
        Me.Text133.BorderStyle = BorderStyle.FixedSingle
        Me.Text134.BorderStyle = BorderStyle.FixedSingle
        Me.Text135.BorderStyle = BorderStyle.FixedSingle
        Me.Text136.BorderStyle = BorderStyle.FixedSingle
        Me.Text137.BorderStyle = BorderStyle.FixedSingle
        Me.Text138.BorderStyle = BorderStyle.FixedSingle
        Me.Text139.BorderStyle = BorderStyle.FixedSingle

        ' Text140 to Text149 are indices 40 to 49. After Text149 this group has 50 boxes set,
        ' indices 0 to 49, and the method's running total is 6 plus 50, or 56.
        Me.Text140.BorderStyle = BorderStyle.FixedSingle
        Me.Text141.BorderStyle = BorderStyle.FixedSingle
        Me.Text142.BorderStyle = BorderStyle.FixedSingle
        Me.Text143.BorderStyle = BorderStyle.FixedSingle
        Me.Text144.BorderStyle = BorderStyle.FixedSingle
        Me.Text145.BorderStyle = BorderStyle.FixedSingle
        Me.Text146.BorderStyle = BorderStyle.FixedSingle
        Me.Text147.BorderStyle = BorderStyle.FixedSingle
        Me.Text148.BorderStyle = BorderStyle.FixedSingle
        Me.Text149.BorderStyle = BorderStyle.FixedSingle

        ' Text150 to Text159 are indices 50 to 59, which brings the group to 60 of its 111 boxes.
        Me.Text150.BorderStyle = BorderStyle.FixedSingle
        Me.Text151.BorderStyle = BorderStyle.FixedSingle
        Me.Text152.BorderStyle = BorderStyle.FixedSingle
        Me.Text153.BorderStyle = BorderStyle.FixedSingle
        Me.Text154.BorderStyle = BorderStyle.FixedSingle
        Me.Text155.BorderStyle = BorderStyle.FixedSingle
        Me.Text156.BorderStyle = BorderStyle.FixedSingle
        Me.Text157.BorderStyle = BorderStyle.FixedSingle
        Me.Text158.BorderStyle = BorderStyle.FixedSingle
        Me.Text159.BorderStyle = BorderStyle.FixedSingle

        ' By the end of this block, indices 0 to 69 are done. That is 70 of the group's 111 boxes
        ' and 76 of the method's 509.
        Me.Text160.BorderStyle = BorderStyle.FixedSingle
        Me.Text161.BorderStyle = BorderStyle.FixedSingle
        Me.Text162.BorderStyle = BorderStyle.FixedSingle
        Me.Text163.BorderStyle = BorderStyle.FixedSingle
        Me.Text164.BorderStyle = BorderStyle.FixedSingle
        Me.Text165.BorderStyle = BorderStyle.FixedSingle
        Me.Text166.BorderStyle = BorderStyle.FixedSingle
        Me.Text167.BorderStyle = BorderStyle.FixedSingle
        Me.Text168.BorderStyle = BorderStyle.FixedSingle
        Me.Text169.BorderStyle = BorderStyle.FixedSingle

        ' Text170 to Text179 are indices 70 to 79.
        Me.Text170.BorderStyle = BorderStyle.FixedSingle
        Me.Text171.BorderStyle = BorderStyle.FixedSingle
        Me.Text172.BorderStyle = BorderStyle.FixedSingle
        Me.Text173.BorderStyle = BorderStyle.FixedSingle
        Me.Text174.BorderStyle = BorderStyle.FixedSingle
        Me.Text175.BorderStyle = BorderStyle.FixedSingle
        Me.Text176.BorderStyle = BorderStyle.FixedSingle
        Me.Text177.BorderStyle = BorderStyle.FixedSingle
        Me.Text178.BorderStyle = BorderStyle.FixedSingle
        Me.Text179.BorderStyle = BorderStyle.FixedSingle

        ' Text180 to Text189 are indices 80 to 89.
        Me.Text180.BorderStyle = BorderStyle.FixedSingle
        Me.Text181.BorderStyle = BorderStyle.FixedSingle
        Me.Text182.BorderStyle = BorderStyle.FixedSingle
        Me.Text183.BorderStyle = BorderStyle.FixedSingle
        Me.Text184.BorderStyle = BorderStyle.FixedSingle
        Me.Text185.BorderStyle = BorderStyle.FixedSingle
        Me.Text186.BorderStyle = BorderStyle.FixedSingle
        Me.Text187.BorderStyle = BorderStyle.FixedSingle
        Me.Text188.BorderStyle = BorderStyle.FixedSingle
        Me.Text189.BorderStyle = BorderStyle.FixedSingle

        ' Indices 90 to 99. With Text199 the group has 100 boxes set and 11 left, and each of
        ' those 11 has a three-digit index.
        Me.Text190.BorderStyle = BorderStyle.FixedSingle
        Me.Text191.BorderStyle = BorderStyle.FixedSingle
        Me.Text192.BorderStyle = BorderStyle.FixedSingle
        Me.Text193.BorderStyle = BorderStyle.FixedSingle
        Me.Text194.BorderStyle = BorderStyle.FixedSingle
        Me.Text195.BorderStyle = BorderStyle.FixedSingle
        Me.Text196.BorderStyle = BorderStyle.FixedSingle
        Me.Text197.BorderStyle = BorderStyle.FixedSingle
        Me.Text198.BorderStyle = BorderStyle.FixedSingle
        Me.Text199.BorderStyle = BorderStyle.FixedSingle

        ' The three-digit indices run from 100 to 110, so Text1110 is index 110 and the last box
        ' in this group.
        Me.Text1100.BorderStyle = BorderStyle.FixedSingle
        ' Text1101 is index 101. Its name has four digits after Text, which marks a three-digit
        ' index in every group.
        Me.Text1101.BorderStyle = BorderStyle.FixedSingle
        Me.Text1102.BorderStyle = BorderStyle.FixedSingle
        Me.Text1103.BorderStyle = BorderStyle.FixedSingle
        Me.Text1104.BorderStyle = BorderStyle.FixedSingle
        Me.Text1105.BorderStyle = BorderStyle.FixedSingle
        Me.Text1106.BorderStyle = BorderStyle.FixedSingle
        Me.Text1107.BorderStyle = BorderStyle.FixedSingle
        Me.Text1108.BorderStyle = BorderStyle.FixedSingle
        Me.Text1109.BorderStyle = BorderStyle.FixedSingle
        ' After Text1110 the method has set 117 boxes: the 6 spec-number boxes plus the 111 boxes
        ' of the Text1 group.
        Me.Text1110.BorderStyle = BorderStyle.FixedSingle

        '數量、包裝方式
        Me.Text40.BorderStyle = BorderStyle.FixedSingle
        ' The Text4 prefix covers indices 0 to 110, 111 boxes, the same count as the Text1 group.
        ' The first eleven, Text40 to Text410, sit together in this block.
        Me.Text41.BorderStyle = BorderStyle.FixedSingle
        ' This group is set right after the Text1 group, not after a Text3 group, because the
        ' method follows the order 1, 4, 2, 3, 5, 6, 7, 8. Search by prefix rather than by
        ' position in the list.
        Me.Text42.BorderStyle = BorderStyle.FixedSingle
        Me.Text43.BorderStyle = BorderStyle.FixedSingle
        Me.Text44.BorderStyle = BorderStyle.FixedSingle
        Me.Text45.BorderStyle = BorderStyle.FixedSingle
        Me.Text46.BorderStyle = BorderStyle.FixedSingle
        Me.Text47.BorderStyle = BorderStyle.FixedSingle
        Me.Text48.BorderStyle = BorderStyle.FixedSingle
        Me.Text49.BorderStyle = BorderStyle.FixedSingle
        ' Text410 is index 10 and ends the first block, so this block holds eleven boxes (0 to
        ' 10). The Text1 group's first block held ten (0 to 9), and every later block is shifted
        ' to match.
        Me.Text410.BorderStyle = BorderStyle.FixedSingle

        ' The blocks below each hold ten consecutive indices, starting at 11, 21, 31 and so on.
        Me.Text411.BorderStyle = BorderStyle.FixedSingle
        ' From here each block runs from n1 up to the next multiple of ten, so Text411 to Text420
        ' are indices 11 to 20 and Text412 is index 12.
        Me.Text412.BorderStyle = BorderStyle.FixedSingle
        Me.Text413.BorderStyle = BorderStyle.FixedSingle
        Me.Text414.BorderStyle = BorderStyle.FixedSingle
        Me.Text415.BorderStyle = BorderStyle.FixedSingle
        Me.Text416.BorderStyle = BorderStyle.FixedSingle
        Me.Text417.BorderStyle = BorderStyle.FixedSingle
        Me.Text418.BorderStyle = BorderStyle.FixedSingle
        Me.Text419.BorderStyle = BorderStyle.FixedSingle
        ' Text420 is index 20 and ends the block that began at Text411. When adding a box, follow
        ' the index rule, not these block boundaries, because the blank lines only group the
        ' assignments and carry no meaning.
        Me.Text420.BorderStyle = BorderStyle.FixedSingle

        ' Text421 to Text430 are indices 21 to 30.
        Me.Text421.BorderStyle = BorderStyle.FixedSingle
        Me.Text422.BorderStyle = BorderStyle.FixedSingle
        Me.Text423.BorderStyle = BorderStyle.FixedSingle
        Me.Text424.BorderStyle = BorderStyle.FixedSingle
        Me.Text425.BorderStyle = BorderStyle.FixedSingle
        Me.Text426.BorderStyle = BorderStyle.FixedSingle
        Me.Text427.BorderStyle = BorderStyle.FixedSingle
        Me.Text428.BorderStyle = BorderStyle.FixedSingle
        Me.Text429.BorderStyle = BorderStyle.FixedSingle
        Me.Text430.BorderStyle = BorderStyle.FixedSingle

        ' Indices 31 to 40. After Text440 this group has 41 boxes set, and the method has set 117
        ' plus 41, or 158.
        Me.Text431.BorderStyle = BorderStyle.FixedSingle
        Me.Text432.BorderStyle = BorderStyle.FixedSingle
        Me.Text433.BorderStyle = BorderStyle.FixedSingle
        Me.Text434.BorderStyle = BorderStyle.FixedSingle
        Me.Text435.BorderStyle = BorderStyle.FixedSingle
        Me.Text436.BorderStyle = BorderStyle.FixedSingle
        Me.Text437.BorderStyle = BorderStyle.FixedSingle
        Me.Text438.BorderStyle = BorderStyle.FixedSingle
        Me.Text439.BorderStyle = BorderStyle.FixedSingle
        Me.Text440.BorderStyle = BorderStyle.FixedSingle

        ' Text441 to Text450 are indices 41 to 50.
        Me.Text441.BorderStyle = BorderStyle.FixedSingle
        Me.Text442.BorderStyle = BorderStyle.FixedSingle
        Me.Text443.BorderStyle = BorderStyle.FixedSingle
        Me.Text444.BorderStyle = BorderStyle.FixedSingle
        Me.Text445.BorderStyle = BorderStyle.FixedSingle
        Me.Text446.BorderStyle = BorderStyle.FixedSingle
        Me.Text447.BorderStyle = BorderStyle.FixedSingle
        Me.Text448.BorderStyle = BorderStyle.FixedSingle
        Me.Text449.BorderStyle = BorderStyle.FixedSingle
        Me.Text450.BorderStyle = BorderStyle.FixedSingle

        ' Indices 51 to 60. With Text460 the group reaches 61 boxes, and the method's total
        ' reaches 117 plus 61, or 178.
        Me.Text451.BorderStyle = BorderStyle.FixedSingle
        Me.Text452.BorderStyle = BorderStyle.FixedSingle
        Me.Text453.BorderStyle = BorderStyle.FixedSingle
        Me.Text454.BorderStyle = BorderStyle.FixedSingle
        Me.Text455.BorderStyle = BorderStyle.FixedSingle
        Me.Text456.BorderStyle = BorderStyle.FixedSingle
        Me.Text457.BorderStyle = BorderStyle.FixedSingle
        Me.Text458.BorderStyle = BorderStyle.FixedSingle
        Me.Text459.BorderStyle = BorderStyle.FixedSingle
        Me.Text460.BorderStyle = BorderStyle.FixedSingle

        ' Text461 to Text470 are indices 61 to 70.
        Me.Text461.BorderStyle = BorderStyle.FixedSingle
        Me.Text462.BorderStyle = BorderStyle.FixedSingle
        Me.Text463.BorderStyle = BorderStyle.FixedSingle
        Me.Text464.BorderStyle = BorderStyle.FixedSingle
        Me.Text465.BorderStyle = BorderStyle.FixedSingle
        Me.Text466.BorderStyle = BorderStyle.FixedSingle
        Me.Text467.BorderStyle = BorderStyle.FixedSingle
        Me.Text468.BorderStyle = BorderStyle.FixedSingle
        Me.Text469.BorderStyle = BorderStyle.FixedSingle
        Me.Text470.BorderStyle = BorderStyle.FixedSingle

        ' Text471 to Text480 are indices 71 to 80.
        Me.Text471.BorderStyle = BorderStyle.FixedSingle
        Me.Text472.BorderStyle = BorderStyle.FixedSingle
        Me.Text473.BorderStyle = BorderStyle.FixedSingle
        Me.Text474.BorderStyle = BorderStyle.FixedSingle
        Me.Text475.BorderStyle = BorderStyle.FixedSingle
        Me.Text476.BorderStyle = BorderStyle.FixedSingle
        Me.Text477.BorderStyle = BorderStyle.FixedSingle
        Me.Text478.BorderStyle = BorderStyle.FixedSingle
        Me.Text479.BorderStyle = BorderStyle.FixedSingle
        Me.Text480.BorderStyle = BorderStyle.FixedSingle

        ' Text481 to Text490 are indices 81 to 90.
        Me.Text481.BorderStyle = BorderStyle.FixedSingle
        Me.Text482.BorderStyle = BorderStyle.FixedSingle
        Me.Text483.BorderStyle = BorderStyle.FixedSingle
        Me.Text484.BorderStyle = BorderStyle.FixedSingle
        Me.Text485.BorderStyle = BorderStyle.FixedSingle
        Me.Text486.BorderStyle = BorderStyle.FixedSingle
        Me.Text487.BorderStyle = BorderStyle.FixedSingle
        Me.Text488.BorderStyle = BorderStyle.FixedSingle
        Me.Text489.BorderStyle = BorderStyle.FixedSingle
        Me.Text490.BorderStyle = BorderStyle.FixedSingle

        ' Indices 91 to 99 fill the two-digit part of this block before it closes on a three-digit
        ' index.
        Me.Text491.BorderStyle = BorderStyle.FixedSingle
        Me.Text492.BorderStyle = BorderStyle.FixedSingle
        Me.Text493.BorderStyle = BorderStyle.FixedSingle
        Me.Text494.BorderStyle = BorderStyle.FixedSingle
        Me.Text495.BorderStyle = BorderStyle.FixedSingle
        Me.Text496.BorderStyle = BorderStyle.FixedSingle
        Me.Text497.BorderStyle = BorderStyle.FixedSingle
        Me.Text498.BorderStyle = BorderStyle.FixedSingle
        Me.Text499.BorderStyle = BorderStyle.FixedSingle
        ' Text4100 is index 100. It closes this block of ten (91 to 100) rather than starting a
        ' new one.
        Me.Text4100.BorderStyle = BorderStyle.FixedSingle

        ' Text4101 to Text4109 are indices 101 to 109, and each of these names has four digits
        ' after Text.
        Me.Text4101.BorderStyle = BorderStyle.FixedSingle
        Me.Text4102.BorderStyle = BorderStyle.FixedSingle
        Me.Text4103.BorderStyle = BorderStyle.FixedSingle
        Me.Text4104.BorderStyle = BorderStyle.FixedSingle
        Me.Text4105.BorderStyle = BorderStyle.FixedSingle
        Me.Text4106.BorderStyle = BorderStyle.FixedSingle
        Me.Text4107.BorderStyle = BorderStyle.FixedSingle
        Me.Text4108.BorderStyle = BorderStyle.FixedSingle
        Me.Text4109.BorderStyle = BorderStyle.FixedSingle
        ' Text4110 is index 110 and the last box in the Text4 group.
        Me.Text4110.BorderStyle = BorderStyle.FixedSingle

        '材質
        Me.Text20.BorderStyle = BorderStyle.FixedSingle
        ' The Text2 prefix covers indices 0 to 50, 51 boxes. The heading above this group is the
        ' same as the one over the Text6 group, so go by the prefix, not the heading, to tell the
        ' two apart.
        Me.Text21.BorderStyle = BorderStyle.FixedSingle
        ' When this group is reached, the Text1 and Text4 groups are done, 228 boxes in all. If a
        ' field in this group were Nothing, those 228 boxes would keep their new border, while
        ' that box and every later one would not get it.
        Me.Text22.BorderStyle = BorderStyle.FixedSingle
        Me.Text23.BorderStyle = BorderStyle.FixedSingle
        Me.Text24.BorderStyle = BorderStyle.FixedSingle
        Me.Text25.BorderStyle = BorderStyle.FixedSingle
        Me.Text26.BorderStyle = BorderStyle.FixedSingle
        Me.Text27.BorderStyle = BorderStyle.FixedSingle
        Me.Text28.BorderStyle = BorderStyle.FixedSingle
        Me.Text29.BorderStyle = BorderStyle.FixedSingle
        ' Text210 is index 10 and closes the first block, which runs 0 to 10 as in the Text4
        ' group.
        Me.Text210.BorderStyle = BorderStyle.FixedSingle

        ' Text211 to Text220 are indices 11 to 20.
        Me.Text211.BorderStyle = BorderStyle.FixedSingle
        Me.Text212.BorderStyle = BorderStyle.FixedSingle
        Me.Text213.BorderStyle = BorderStyle.FixedSingle
        Me.Text214.BorderStyle = BorderStyle.FixedSingle
        Me.Text215.BorderStyle = BorderStyle.FixedSingle
        Me.Text216.BorderStyle = BorderStyle.FixedSingle
        Me.Text217.BorderStyle = BorderStyle.FixedSingle
        Me.Text218.BorderStyle = BorderStyle.FixedSingle
        Me.Text219.BorderStyle = BorderStyle.FixedSingle
        Me.Text220.BorderStyle = BorderStyle.FixedSingle

        ' Text221 to Text230 are indices 21 to 30.
        Me.Text221.BorderStyle = BorderStyle.FixedSingle
        Me.Text222.BorderStyle = BorderStyle.FixedSingle
        Me.Text223.BorderStyle = BorderStyle.FixedSingle
        Me.Text224.BorderStyle = BorderStyle.FixedSingle
        Me.Text225.BorderStyle = BorderStyle.FixedSingle
        Me.Text226.BorderStyle = BorderStyle.FixedSingle
        Me.Text227.BorderStyle = BorderStyle.FixedSingle
        Me.Text228.BorderStyle = BorderStyle.FixedSingle
        Me.Text229.BorderStyle = BorderStyle.FixedSingle
        Me.Text230.BorderStyle = BorderStyle.FixedSingle

        ' Text231 to Text240 are indices 31 to 40.
        Me.Text231.BorderStyle = BorderStyle.FixedSingle
        Me.Text232.BorderStyle = BorderStyle.FixedSingle
        Me.Text233.BorderStyle = BorderStyle.FixedSingle
        Me.Text234.BorderStyle = BorderStyle.FixedSingle
        Me.Text235.BorderStyle = BorderStyle.FixedSingle
        Me.Text236.BorderStyle = BorderStyle.FixedSingle
        Me.Text237.BorderStyle = BorderStyle.FixedSingle
        Me.Text238.BorderStyle = BorderStyle.FixedSingle
        Me.Text239.BorderStyle = BorderStyle.FixedSingle
        Me.Text240.BorderStyle = BorderStyle.FixedSingle

        ' Indices 41 to 49. This group stops at index 50, well short of the 110 reached by the
        ' Text1, Text4 and Text8 groups, so it has no four-digit names. After Text250 the running
        ' total is 279.
        Me.Text241.BorderStyle = BorderStyle.FixedSingle
        Me.Text242.BorderStyle = BorderStyle.FixedSingle
        Me.Text243.BorderStyle = BorderStyle.FixedSingle
        Me.Text244.BorderStyle = BorderStyle.FixedSingle
        Me.Text245.BorderStyle = BorderStyle.FixedSingle
        Me.Text246.BorderStyle = BorderStyle.FixedSingle
        Me.Text247.BorderStyle = BorderStyle.FixedSingle
        Me.Text248.BorderStyle = BorderStyle.FixedSingle
        Me.Text249.BorderStyle = BorderStyle.FixedSingle
        ' Text250 is index 50 and the last box in the Text2 group.
        Me.Text250.BorderStyle = BorderStyle.FixedSingle

        '數量(打包)
        Me.Text30.BorderStyle = BorderStyle.FixedSingle
        ' The Text3 prefix covers indices 0 to 40, 41 boxes. The same quantity wording appears in
        ' the headings over the Text4 and Text8 groups, so the prefix is what separates them.
        Me.Text31.BorderStyle = BorderStyle.FixedSingle
        ' This group starts with 279 boxes already set and ends with the total at 320.
        Me.Text32.BorderStyle = BorderStyle.FixedSingle
        Me.Text33.BorderStyle = BorderStyle.FixedSingle
        Me.Text34.BorderStyle = BorderStyle.FixedSingle
        Me.Text35.BorderStyle = BorderStyle.FixedSingle
        Me.Text36.BorderStyle = BorderStyle.FixedSingle
        Me.Text37.BorderStyle = BorderStyle.FixedSingle
        Me.Text38.BorderStyle = BorderStyle.FixedSingle
        Me.Text39.BorderStyle = BorderStyle.FixedSingle
        ' Text310 is index 10 and closes the first block, which runs 0 to 10.
        Me.Text310.BorderStyle = BorderStyle.FixedSingle

        ' Text311 to Text320 are indices 11 to 20.
        Me.Text311.BorderStyle = BorderStyle.FixedSingle
        Me.Text312.BorderStyle = BorderStyle.FixedSingle
        Me.Text313.BorderStyle = BorderStyle.FixedSingle
        Me.Text314.BorderStyle = BorderStyle.FixedSingle
        Me.Text315.BorderStyle = BorderStyle.FixedSingle
        Me.Text316.BorderStyle = BorderStyle.FixedSingle
        Me.Text317.BorderStyle = BorderStyle.FixedSingle
        Me.Text318.BorderStyle = BorderStyle.FixedSingle
        Me.Text319.BorderStyle = BorderStyle.FixedSingle
        Me.Text320.BorderStyle = BorderStyle.FixedSingle

        ' Text321 to Text330 are indices 21 to 30.
        Me.Text321.BorderStyle = BorderStyle.FixedSingle
        Me.Text322.BorderStyle = BorderStyle.FixedSingle
        Me.Text323.BorderStyle = BorderStyle.FixedSingle
        Me.Text324.BorderStyle = BorderStyle.FixedSingle
        Me.Text325.BorderStyle = BorderStyle.FixedSingle
        Me.Text326.BorderStyle = BorderStyle.FixedSingle
        Me.Text327.BorderStyle = BorderStyle.FixedSingle
        Me.Text328.BorderStyle = BorderStyle.FixedSingle
        Me.Text329.BorderStyle = BorderStyle.FixedSingle
        Me.Text330.BorderStyle = BorderStyle.FixedSingle

        ' Indices 31 to 39 come here, and the group's final index, 40, follows.
        Me.Text331.BorderStyle = BorderStyle.FixedSingle
        Me.Text332.BorderStyle = BorderStyle.FixedSingle
        Me.Text333.BorderStyle = BorderStyle.FixedSingle
        Me.Text334.BorderStyle = BorderStyle.FixedSingle
        Me.Text335.BorderStyle = BorderStyle.FixedSingle
        Me.Text336.BorderStyle = BorderStyle.FixedSingle
        Me.Text337.BorderStyle = BorderStyle.FixedSingle
        Me.Text338.BorderStyle = BorderStyle.FixedSingle
        Me.Text339.BorderStyle = BorderStyle.FixedSingle
        ' Text340 is index 40 and the last box in the Text3 group.
        Me.Text340.BorderStyle = BorderStyle.FixedSingle

        '包裝方式
        Me.Text50.BorderStyle = BorderStyle.FixedSingle
        ' The Text5 prefix covers indices 0 to 20, 21 boxes. Its heading matches part of the
        ' heading over the Text4 group, but these are separate boxes.
        Me.Text51.BorderStyle = BorderStyle.FixedSingle
        ' At 21 boxes this is the smallest Text group, and it takes the running total from 320 to
        ' 341.
        Me.Text52.BorderStyle = BorderStyle.FixedSingle
        Me.Text53.BorderStyle = BorderStyle.FixedSingle
        Me.Text54.BorderStyle = BorderStyle.FixedSingle
        Me.Text55.BorderStyle = BorderStyle.FixedSingle
        Me.Text56.BorderStyle = BorderStyle.FixedSingle
        Me.Text57.BorderStyle = BorderStyle.FixedSingle
        Me.Text58.BorderStyle = BorderStyle.FixedSingle
        Me.Text59.BorderStyle = BorderStyle.FixedSingle
        ' Text510 is index 10 and ends the first block.
        Me.Text510.BorderStyle = BorderStyle.FixedSingle

        ' Text511 to Text519 are indices 11 to 19, and index 20 is set just below.
        Me.Text511.BorderStyle = BorderStyle.FixedSingle
        Me.Text512.BorderStyle = BorderStyle.FixedSingle
        Me.Text513.BorderStyle = BorderStyle.FixedSingle
        Me.Text514.BorderStyle = BorderStyle.FixedSingle
        Me.Text515.BorderStyle = BorderStyle.FixedSingle
        Me.Text516.BorderStyle = BorderStyle.FixedSingle
        Me.Text517.BorderStyle = BorderStyle.FixedSingle
        Me.Text518.BorderStyle = BorderStyle.FixedSingle
        Me.Text519.BorderStyle = BorderStyle.FixedSingle
        ' Text520 is index 20 and the last box in the Text5 group.
        Me.Text520.BorderStyle = BorderStyle.FixedSingle

        '材質
        Me.Text60.BorderStyle = BorderStyle.FixedSingle
        ' The Text6 prefix covers indices 0 to 25, 26 boxes. It is the second group under this
        ' heading; the first is the Text2 group.
        Me.Text61.BorderStyle = BorderStyle.FixedSingle
        ' This group follows the Text5 group and takes the running total from 341 to 367.
        Me.Text62.BorderStyle = BorderStyle.FixedSingle
        Me.Text63.BorderStyle = BorderStyle.FixedSingle
        Me.Text64.BorderStyle = BorderStyle.FixedSingle
        Me.Text65.BorderStyle = BorderStyle.FixedSingle
        Me.Text66.BorderStyle = BorderStyle.FixedSingle
        Me.Text67.BorderStyle = BorderStyle.FixedSingle
        Me.Text68.BorderStyle = BorderStyle.FixedSingle
        Me.Text69.BorderStyle = BorderStyle.FixedSingle
        ' Text610 is index 10 and ends the first block, which runs 0 to 10.
        Me.Text610.BorderStyle = BorderStyle.FixedSingle

        ' Text611 to Text620 are indices 11 to 20.
        Me.Text611.BorderStyle = BorderStyle.FixedSingle
        Me.Text612.BorderStyle = BorderStyle.FixedSingle
        Me.Text613.BorderStyle = BorderStyle.FixedSingle
        Me.Text614.BorderStyle = BorderStyle.FixedSingle
        Me.Text615.BorderStyle = BorderStyle.FixedSingle
        Me.Text616.BorderStyle = BorderStyle.FixedSingle
        Me.Text617.BorderStyle = BorderStyle.FixedSingle
        Me.Text618.BorderStyle = BorderStyle.FixedSingle
        Me.Text619.BorderStyle = BorderStyle.FixedSingle
        Me.Text620.BorderStyle = BorderStyle.FixedSingle

        ' This last block holds only five boxes, indices 21 to 25, unlike the blocks of ten
        ' elsewhere.
        Me.Text621.BorderStyle = BorderStyle.FixedSingle
        ' Text625 ends the group at index 25. The next box set is Text70, which starts another
        ' prefix and is not index 26 of this one.
        Me.Text622.BorderStyle = BorderStyle.FixedSingle
        Me.Text623.BorderStyle = BorderStyle.FixedSingle
        Me.Text624.BorderStyle = BorderStyle.FixedSingle
        Me.Text625.BorderStyle = BorderStyle.FixedSingle

        '包裝單位
        Me.Text70.BorderStyle = BorderStyle.FixedSingle
        ' The Text7 prefix covers indices 0 to 30, 31 boxes.
        Me.Text71.BorderStyle = BorderStyle.FixedSingle
        ' This group takes the running total from 367 to 398.
        Me.Text72.BorderStyle = BorderStyle.FixedSingle
        Me.Text73.BorderStyle = BorderStyle.FixedSingle
        Me.Text74.BorderStyle = BorderStyle.FixedSingle
        Me.Text75.BorderStyle = BorderStyle.FixedSingle
        Me.Text76.BorderStyle = BorderStyle.FixedSingle
        Me.Text77.BorderStyle = BorderStyle.FixedSingle
        Me.Text78.BorderStyle = BorderStyle.FixedSingle
        Me.Text79.BorderStyle = BorderStyle.FixedSingle
        ' Text710 is index 10 and ends the first block.
        Me.Text710.BorderStyle = BorderStyle.FixedSingle

        ' Text711 to Text720 are indices 11 to 20.
        Me.Text711.BorderStyle = BorderStyle.FixedSingle
        Me.Text712.BorderStyle = BorderStyle.FixedSingle
        Me.Text713.BorderStyle = BorderStyle.FixedSingle
        Me.Text714.BorderStyle = BorderStyle.FixedSingle
        Me.Text715.BorderStyle = BorderStyle.FixedSingle
        Me.Text716.BorderStyle = BorderStyle.FixedSingle
        Me.Text717.BorderStyle = BorderStyle.FixedSingle
        Me.Text718.BorderStyle = BorderStyle.FixedSingle
        Me.Text719.BorderStyle = BorderStyle.FixedSingle
        Me.Text720.BorderStyle = BorderStyle.FixedSingle

        ' Text721 to Text729 are indices 21 to 29, and Text730, index 30, closes the group.
        Me.Text721.BorderStyle = BorderStyle.FixedSingle
        Me.Text722.BorderStyle = BorderStyle.FixedSingle
        Me.Text723.BorderStyle = BorderStyle.FixedSingle
        Me.Text724.BorderStyle = BorderStyle.FixedSingle
        Me.Text725.BorderStyle = BorderStyle.FixedSingle
        Me.Text726.BorderStyle = BorderStyle.FixedSingle
        Me.Text727.BorderStyle = BorderStyle.FixedSingle
        Me.Text728.BorderStyle = BorderStyle.FixedSingle
        Me.Text729.BorderStyle = BorderStyle.FixedSingle
        ' Text730 is index 30 and the last box in the Text7 group.
        Me.Text730.BorderStyle = BorderStyle.FixedSingle

        '數量
        Me.Text80.BorderStyle = BorderStyle.FixedSingle
        ' The Text8 prefix covers indices 0 to 110, 111 boxes, the same count as the Text1 and
        ' Text4 groups.
        Me.Text81.BorderStyle = BorderStyle.FixedSingle
        ' This is the last group, and it takes the total from 398 to 509. As in the Text4 group,
        ' the first block holds indices 0 to 10 and each later block runs from n1 to the next
        ' multiple of ten.
        Me.Text82.BorderStyle = BorderStyle.FixedSingle
        Me.Text83.BorderStyle = BorderStyle.FixedSingle
        Me.Text84.BorderStyle = BorderStyle.FixedSingle
        Me.Text85.BorderStyle = BorderStyle.FixedSingle
        Me.Text86.BorderStyle = BorderStyle.FixedSingle
        Me.Text87.BorderStyle = BorderStyle.FixedSingle
        Me.Text88.BorderStyle = BorderStyle.FixedSingle
        Me.Text89.BorderStyle = BorderStyle.FixedSingle
        ' Text810 is index 10 and the eleventh box of this group.
        Me.Text810.BorderStyle = BorderStyle.FixedSingle

        ' Text811 to Text820 are indices 11 to 20.
        Me.Text811.BorderStyle = BorderStyle.FixedSingle
        Me.Text812.BorderStyle = BorderStyle.FixedSingle
        Me.Text813.BorderStyle = BorderStyle.FixedSingle
        Me.Text814.BorderStyle = BorderStyle.FixedSingle
        Me.Text815.BorderStyle = BorderStyle.FixedSingle
        Me.Text816.BorderStyle = BorderStyle.FixedSingle
        Me.Text817.BorderStyle = BorderStyle.FixedSingle
        Me.Text818.BorderStyle = BorderStyle.FixedSingle
        Me.Text819.BorderStyle = BorderStyle.FixedSingle
        Me.Text820.BorderStyle = BorderStyle.FixedSingle

        ' Text821 to Text830 are indices 21 to 30.
        Me.Text821.BorderStyle = BorderStyle.FixedSingle
        Me.Text822.BorderStyle = BorderStyle.FixedSingle
        Me.Text823.BorderStyle = BorderStyle.FixedSingle
        Me.Text824.BorderStyle = BorderStyle.FixedSingle
        Me.Text825.BorderStyle = BorderStyle.FixedSingle
        Me.Text826.BorderStyle = BorderStyle.FixedSingle
        Me.Text827.BorderStyle = BorderStyle.FixedSingle
        Me.Text828.BorderStyle = BorderStyle.FixedSingle
        Me.Text829.BorderStyle = BorderStyle.FixedSingle
        Me.Text830.BorderStyle = BorderStyle.FixedSingle

        ' Text831 to Text840 are indices 31 to 40.
        Me.Text831.BorderStyle = BorderStyle.FixedSingle
        Me.Text832.BorderStyle = BorderStyle.FixedSingle
        Me.Text833.BorderStyle = BorderStyle.FixedSingle
        Me.Text834.BorderStyle = BorderStyle.FixedSingle
        Me.Text835.BorderStyle = BorderStyle.FixedSingle
        Me.Text836.BorderStyle = BorderStyle.FixedSingle
        Me.Text837.BorderStyle = BorderStyle.FixedSingle
        Me.Text838.BorderStyle = BorderStyle.FixedSingle
        Me.Text839.BorderStyle = BorderStyle.FixedSingle
        Me.Text840.BorderStyle = BorderStyle.FixedSingle

        ' Text841 to Text850 are indices 41 to 50.
        Me.Text841.BorderStyle = BorderStyle.FixedSingle
        Me.Text842.BorderStyle = BorderStyle.FixedSingle
        Me.Text843.BorderStyle = BorderStyle.FixedSingle
        Me.Text844.BorderStyle = BorderStyle.FixedSingle
        Me.Text845.BorderStyle = BorderStyle.FixedSingle
        Me.Text846.BorderStyle = BorderStyle.FixedSingle
        Me.Text847.BorderStyle = BorderStyle.FixedSingle
        Me.Text848.BorderStyle = BorderStyle.FixedSingle
        Me.Text849.BorderStyle = BorderStyle.FixedSingle
        Me.Text850.BorderStyle = BorderStyle.FixedSingle

        ' Indices 51 to 60. At Text855, index 55, the group has 56 of its 111 boxes set, just past
        ' half.
        Me.Text851.BorderStyle = BorderStyle.FixedSingle
        Me.Text852.BorderStyle = BorderStyle.FixedSingle
        Me.Text853.BorderStyle = BorderStyle.FixedSingle
        Me.Text854.BorderStyle = BorderStyle.FixedSingle
        Me.Text855.BorderStyle = BorderStyle.FixedSingle
        Me.Text856.BorderStyle = BorderStyle.FixedSingle
        Me.Text857.BorderStyle = BorderStyle.FixedSingle
        Me.Text858.BorderStyle = BorderStyle.FixedSingle
        Me.Text859.BorderStyle = BorderStyle.FixedSingle
        Me.Text860.BorderStyle = BorderStyle.FixedSingle

        ' Text861 to Text870 are indices 61 to 70.
        Me.Text861.BorderStyle = BorderStyle.FixedSingle
        Me.Text862.BorderStyle = BorderStyle.FixedSingle
        Me.Text863.BorderStyle = BorderStyle.FixedSingle
        Me.Text864.BorderStyle = BorderStyle.FixedSingle
        Me.Text865.BorderStyle = BorderStyle.FixedSingle
        Me.Text866.BorderStyle = BorderStyle.FixedSingle
        Me.Text867.BorderStyle = BorderStyle.FixedSingle
        Me.Text868.BorderStyle = BorderStyle.FixedSingle
        Me.Text869.BorderStyle = BorderStyle.FixedSingle
        Me.Text870.BorderStyle = BorderStyle.FixedSingle

        ' Text871 to Text880 are indices 71 to 80.
        Me.Text871.BorderStyle = BorderStyle.FixedSingle
        Me.Text872.BorderStyle = BorderStyle.FixedSingle
        Me.Text873.BorderStyle = BorderStyle.FixedSingle
        Me.Text874.BorderStyle = BorderStyle.FixedSingle
        Me.Text875.BorderStyle = BorderStyle.FixedSingle
        Me.Text876.BorderStyle = BorderStyle.FixedSingle
        Me.Text877.BorderStyle = BorderStyle.FixedSingle
        Me.Text878.BorderStyle = BorderStyle.FixedSingle
        Me.Text879.BorderStyle = BorderStyle.FixedSingle
        Me.Text880.BorderStyle = BorderStyle.FixedSingle

        ' Text881 to Text890 are indices 81 to 90.
        Me.Text881.BorderStyle = BorderStyle.FixedSingle
        Me.Text882.BorderStyle = BorderStyle.FixedSingle
        Me.Text883.BorderStyle = BorderStyle.FixedSingle
        Me.Text884.BorderStyle = BorderStyle.FixedSingle
        Me.Text885.BorderStyle = BorderStyle.FixedSingle
        Me.Text886.BorderStyle = BorderStyle.FixedSingle
        Me.Text887.BorderStyle = BorderStyle.FixedSingle
        Me.Text888.BorderStyle = BorderStyle.FixedSingle
        Me.Text889.BorderStyle = BorderStyle.FixedSingle
        Me.Text890.BorderStyle = BorderStyle.FixedSingle

        ' Text891 to Text899 are indices 91 to 99, the last two-digit indices in this group.
        Me.Text891.BorderStyle = BorderStyle.FixedSingle
        Me.Text892.BorderStyle = BorderStyle.FixedSingle
        Me.Text893.BorderStyle = BorderStyle.FixedSingle
        Me.Text894.BorderStyle = BorderStyle.FixedSingle
        Me.Text895.BorderStyle = BorderStyle.FixedSingle
        Me.Text896.BorderStyle = BorderStyle.FixedSingle
        Me.Text897.BorderStyle = BorderStyle.FixedSingle
        Me.Text898.BorderStyle = BorderStyle.FixedSingle
        Me.Text899.BorderStyle = BorderStyle.FixedSingle
        ' Text8100 is index 100. As in the Text4 group, it closes this block of ten rather than
        ' starting a new one.
        Me.Text8100.BorderStyle = BorderStyle.FixedSingle

        ' The final block holds indices 101 to 110.
        Me.Text8101.BorderStyle = BorderStyle.FixedSingle
        ' Text8102 is index 102. The four digits after Text mark a three-digit index, just as in
        ' Text1102 and Text4102.
        Me.Text8102.BorderStyle = BorderStyle.FixedSingle
        Me.Text8103.BorderStyle = BorderStyle.FixedSingle
        Me.Text8104.BorderStyle = BorderStyle.FixedSingle
        Me.Text8105.BorderStyle = BorderStyle.FixedSingle
        Me.Text8106.BorderStyle = BorderStyle.FixedSingle
        Me.Text8107.BorderStyle = BorderStyle.FixedSingle
        Me.Text8108.BorderStyle = BorderStyle.FixedSingle
        ' Text8109 is box 508 of the 509, and only Text8110 remains after it.
        Me.Text8109.BorderStyle = BorderStyle.FixedSingle
        ' Text8110 is index 110 and the last box this method touches.
        Me.Text8110.BorderStyle = BorderStyle.FixedSingle

    End Sub

End Class
