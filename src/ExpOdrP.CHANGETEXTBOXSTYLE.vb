' Flattens the border of a fixed set of numbered boxes on the ExpOdrP form by assigning
' BorderStyle.FixedSingle to each one in turn. It uses no loop, branch, lookup or return value.
' The names written in the method decide which boxes change, rather than a walk over the form's
' Controls collection, so a box is affected only if it is named here. The names are a TxtNbr group
' followed by eight Text groups. Each Text name is a run digit from 1 to 8 followed by an index
' that counts up from 0 without gaps. The method keeps no state between calls.
Partial Class ExpOdrP
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Gives every listed box a plain one-pixel border in place of the TextBox default of Fixed3D.
    ''' It is 509 assignments: TxtNbr0 to TxtNbr5 plus the runs Text10 to Text1110, Text20 to
    ''' Text250, Text30 to Text340, Text40 to Text4110, Text50 to Text520, Text60 to Text625, Text70
    ''' to Text730 and Text80 to Text8110. A box put on the form without a line here keeps whatever
    ''' border it already had, so each new box needs its own line. Removing or renaming a box
    ''' without changing its line here stops the file from compiling. Setting the same style again
    ''' gives the same result, so calling this more than once changes nothing further. Call it on
    ''' the thread that owns the form, as with any Windows Forms control.
    ''' </summary>
    Public Sub CHANGETEXTBOXSTYLE()
        ' Every box named below must already exist when this runs. If one is still Nothing, its
        ' assignment throws a NullReferenceException and every line after it is skipped. The boxes
        ' above it then have the new border and the rest keep their old one. Apart from that, the
        ' lines do not depend on each other and their order has no effect.
        TxtNbr0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' TxtNbr0 to TxtNbr5 are six boxes with indexes 0 to 5. They are the only names here
        ' without a run digit, so a TxtNbr6 would need a new line in this block; no other line
        ' covers it.
        TxtNbr1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TxtNbr2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TxtNbr3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TxtNbr4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' TxtNbr5 is the sixth assignment. The method has no handler, so if TxtNbr5 were Nothing
        ' the exception would go straight to the caller. TxtNbr0 to TxtNbr4 would already be flat,
        ' and TxtNbr5 and the 503 assignments after it would not run.
        TxtNbr5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text10 is the first box of the Text1 run even though it sits in the TxtNbr block. Moving
        ' it into the next block would not change the result, but deleting it here would leave it
        ' with its old border.
        Text10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' The blank lines between blocks only group the text; nothing in the code depends on them.
        Text11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text11 to Text19 complete the single-digit indexes of the Text1 run. With Text10 above,
        ' they cover indexes 0 to 9, which is ten boxes. Every Text run in this method starts the
        ' same way, with ten single-digit names such as Text20 to Text29 or Text80 to Text89.
        Text12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text110 comes straight after Text19, so it continues the Text1 run at 10 and does not
        ' start a separate run. The same holds for Text410, Text210, Text310, Text510, Text610,
        ' Text710 and Text810 below.
        Text110.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' From Text111 the Text1 indexes go up one at a time. Reading each name as run digit 1
        ' plus an index, Text111 is index 11 and Text199 further down is index 99. The two-digit
        ' indexes 10 to 99 make 90 boxes, listed without a gap across the next several blocks.
        Text111.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text112.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text113.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text114.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text115.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text116.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text117.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text118.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text119.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text120.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text121.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text122.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' The Text1 indexes are split into short blocks only for layout. When you check for a
        ' missing index, read across block edges, as here from Text122 straight on to Text123.
        Text123.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text124.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text125.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text126.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text127.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text128.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text129.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text130.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Each Text1 line sits at a position you can work out, which helps when tracing a failure.
        ' Text10 is the 7th assignment, after the six TxtNbr lines, so Text1 index n is assignment
        ' 7 + n. Text131 is index 31 and therefore assignment 38.
        Text131.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text132.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text133.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text134.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text135.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text136.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text137.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text138.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text139.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Every line writes the same enum constant, and no shared value holds it. Giving all these
        ' boxes a different border means changing each of the 509 lines.
        Text140.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text141.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text142.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text143.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text144.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text145.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text146.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text147.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text148.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text149.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text150.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text151.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text152.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text153.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' If a line for the same box were written twice, for example a second Text154, the code
        ' would still compile. The second assignment writes the value the first already set, so
        ' the box still ends up flat.
        Text154.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text155.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text156.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text157.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text158.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text159.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text160.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text161.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text162.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text163.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text164.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text165.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text166.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text167.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text168 is index 68 of run 1, which is assignment 7 + 68 = 75. Checking a name against
        ' that count shows whether an index in a block was dropped or written twice.
        Text168.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text169.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text170.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text171.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text172.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text173.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text174.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text175.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text176.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text177.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text178.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text179.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text180.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text181.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text182.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text183.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text184.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text185.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text186.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text187.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text188.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text189 to Text199 are the last two-digit indexes of run 1, 89 to 99. The next name,
        ' Text1100, is index 100, so going from Text199 to Text1100 is a step of one in the index,
        ' not a jump.
        Text189.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text190.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text191.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text192.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text193.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text194.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text195.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text196.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text197.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text198.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text199.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' These lines end the Text1 run at Text1110. The run covers 0 to 9 and then 10 to 110,
        ' which is 10 + 101 = 111 boxes. A Text1111 on the form would need a line added here.
        Text1100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' With Text1100 above, these eleven names are indexes 100 to 110, the only three-digit
        ' indexes in the Text1 run. The name is the run digit joined to the index with no
        ' separator, so a run numbered 11 would clash here: its index 10 would also be spelled
        ' Text1110.
        Text1101.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text1102.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text1103.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text1104.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text1105.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text1106.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text1107.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text1108.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text1109.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text1110 is the 117th assignment: 6 TxtNbr lines plus 111 Text1 lines.
        Text1110.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' The Text4 run has the same shape and size as the Text1 run: Text40 to Text4110, 111
        ' boxes.
        Text40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text4 index n is assignment 118 + n, because the 117 lines of TxtNbr and Text1 come
        ' first. Text41 is therefore assignment 119 and Text4110 is assignment 228.
        Text41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text410 starts the two-digit indexes of run 4, 410 to 499. These are 90 names, the same
        ' count as in run 1. Run 4 comes second, before runs 2 and 3. No line depends on another,
        ' so this order does not change the result.
        Text410.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text411.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text412.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text413.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text414.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text415.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text416.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text417.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text418.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text419.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text420.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text421.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text422.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text423.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text424.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text425.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text426.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text427.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text428.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text429.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text430.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text431.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text432.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text433.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text434.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text435.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text436.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text437.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text438.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text439.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text440.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text441.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text442 to Text456 is the longest block in the Text4 run, at 15 lines. Block sizes in
        ' this run range from 1 to 15.
        Text442.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text443.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text444.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text445.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text446.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text447.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text448.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text449.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text450.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text451.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text452.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text453.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text454.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text455.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text456.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' The Text4 lines match Text1 index for index. For each Text1 index from 0 to 110 there is
        ' a Text4 name with the same index, so both runs have 111 lines.
        Text457.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text458.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text459.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text460.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text461.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text462.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text463.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text464.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text465.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text466.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text467.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text468.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text469.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text470.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text471.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text472.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text473.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text474.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text475.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text476.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text477.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text478.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text479.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text480.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text481.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text482.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text483.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text484.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text485.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text486.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text487.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text488.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text489.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text490.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text491.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text492.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text493.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text494.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text495.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text496.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text497.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text498.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text499 stands alone in its block. Text4100 on the next block is the number after it in
        ' the same run, not the start of a new one.
        Text499.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text4100 to Text4109 are indexes 100 to 109. As with Text1110, the name Text4110 below
        ' could also be read as a run 41 with index 10, so a run numbered 41 would clash with it.
        Text4100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text4101.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text4102.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text4103.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text4104.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text4105.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text4106.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text4107.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text4108.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text4109.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text4110 is the last box of the Text4 run. 10 boxes from Text40 to Text49 plus 101 from
        ' Text410 to Text4110 make 111.
        Text4110.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' The Text2 run goes from Text20 to Text250, which is 51 boxes. Unlike the Text1, Text4
        ' and Text8 runs, it stops at 50.
        Text20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text2 index n is assignment 229 + n, after the 6 + 111 + 111 = 228 lines before it.
        ' Text21 is assignment 230 and Text250 is assignment 279.
        Text21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text210 to Text250 are the 41 two-digit indexes of run 2, from 10 to 50. With the ten
        ' single-digit indexes above, they give the run its 51 boxes.
        Text210.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text211.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text212.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text213.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text214.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text215.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text216.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text217.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text218.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text219.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text220.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text221.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text222.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text223.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text224.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text225.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text226.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text227.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text228.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text229.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text230.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text231.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text232.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text233.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text234.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text235.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text236.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text237.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text238.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text239.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text240.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text241.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text242.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text243.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Here is a traced failure. Text244 is assignment 229 + 44 = 273. If Text244 were Nothing,
        ' 272 boxes would already be flat, and 237 boxes, counting Text244 itself, would keep
        ' their old border.
        Text244.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text245.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text246.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text247.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text248.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text249.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text250 is the highest number listed in the Text2 run, so a Text251 added to the form
        ' would need its own line.
        Text250.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' The Text3 run goes from Text30 to Text340, which is 41 boxes.
        Text30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text3 index n is assignment 280 + n, following the 279 lines before it. Text31 is
        ' assignment 281 and Text340 is assignment 320.
        Text31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text310 to Text340 are the 31 two-digit indexes 10 to 40. Together with the ten names
        ' above, they make the run's 41 boxes.
        Text310.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text311.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text312.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text313.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text314.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text315.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text316.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text317.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text318.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text319.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text320.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text321.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text322.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text323.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text324.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text325.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text326.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text327.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text328.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text329.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text330.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text331.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text332.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text333.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text334.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text335.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text336.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text337.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text338.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text339.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text340 closes the Text3 run.
        Text340.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' The Text5 run goes from Text50 to Text520, which is 21 boxes. It is the shortest of the
        ' numbered runs.
        Text50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text5 index n is assignment 321 + n. Text51 is assignment 322 and Text520 is assignment
        ' 341.
        Text51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text510 to Text520 are indexes 10 to 20. That is eleven names, the fewest two-digit
        ' indexes of any Text run.
        Text510.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text511.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text512.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text513.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text514.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text515.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text516.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text517.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text518.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text519.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text520 closes the Text5 run. The two blank lines after it have no effect.
        Text520.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle


        ' The Text6 run goes from Text60 to Text625, which is 26 boxes.
        Text60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text6 index n is assignment 342 + n. Text61 is assignment 343 and Text625 is assignment
        ' 367.
        Text61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text67.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text69.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text610 to Text625 are indexes 10 to 25, which is sixteen names. With Text60 to Text69
        ' they give the run's 26 boxes.
        Text610.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text611.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text612.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text613.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text614.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text615.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text616.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text617.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text618.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text619.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text620.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text621.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text622.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text623.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text624.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text625 closes the Text6 run.
        Text625.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' The Text7 run goes from Text70 to Text730, which is 31 boxes.
        Text70.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text7 index n is assignment 368 + n. Text71 is assignment 369 and Text730 is assignment
        ' 398.
        Text71.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text72.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text73.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text74.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text75.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text76.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text77.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text78.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text79.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text710 to Text730 are indexes 10 to 30, which is 21 names. With the ten single-digit
        ' names, they give the run's 31 boxes.
        Text710.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text711.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text712.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text713.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text714.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text715.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text716.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text717.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text718.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text719.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text720.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text721.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text722.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text723.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text724.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text725.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text726.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text727.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text728.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text729.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text730 closes the Text7 run.
        Text730.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' The Text8 run goes from Text80 to Text8110, which is 111 boxes. That matches the Text1
        ' and Text4 runs: 10 boxes from 0 to 9 plus 101 from 10 to 110.
        Text80.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text8 index n is assignment 399 + n, after the 398 lines of the other groups. Text81 is
        ' assignment 400 and Text8110 is assignment 509, the last line.
        Text81.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text82.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text83.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text84.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text85.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text86.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text87.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text88.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text89.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' From here the Text8 numbers run without a break from Text810 up to Text850. It is the
        ' longest unbroken stretch in the method.
        Text810.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text811.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text812.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text813.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text814.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text815.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text816.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text817.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text818.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text819.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text820.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text821.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text822.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text823.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text824.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text825.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text826.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text827.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text828.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text829.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text830.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text831.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text832.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text833.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text834.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text835.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text836.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text837.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text838.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text839.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text840.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text841.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text842.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text843.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text844.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text845.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text846.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text847.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text848.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text849.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text850.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text851.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text852.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text853.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text854.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text855.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text856.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text857.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text858.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text859.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Other code that sets BorderStyle on one of these boxes after this method runs will win.
        ' Code that set it before is overwritten here. So the order of those calls decides how
        ' each box finally looks.
        Text860.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text861.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text862.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text863.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text864.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text865.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text866.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text867.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text868.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text869.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text870.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text871.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text872.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text873.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text874.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text875.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text876.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text877.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text878.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text879.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text880.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text881.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text882.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text883 is index 83 of run 8, which is assignment 399 + 83 = 482. The same count gives
        ' the position of any Text8 name when you match a failing line to a box.
        Text883.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text884.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text885.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text886.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text887.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text888.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text889.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Text890.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text891.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text892.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text893.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text894.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text895.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text896.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text897.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text898.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text899.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Text8100 sits in the same block as Text899 with no blank line between them. The grouping
        ' of lines has no effect, so it belongs to the same run either way.
        Text8100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        ' Text8101 to Text8109 are indexes 101 to 109. Text8110 at the end could also be read as a
        ' run 81 with index 10, the same kind of clash as Text1110 and Text4110.
        Text8101.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text8102.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text8103.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text8104.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text8105.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text8106.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text8107.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text8108.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' This line and the one after it are the only assignments left at this point. If Text8109
        ' were Nothing, the exception would reach the caller of CHANGETEXTBOXSTYLE, and both
        ' Text8109 and Text8110 would keep their old border.
        Text8109.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' This is the last assignment and closes the Text8 run. Counting TxtNbr0 to TxtNbr5, the
        ' method sets 6 + 111 + 51 + 41 + 111 + 21 + 26 + 31 + 111 = 509 borders.
        Text8110.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

    End Sub
#End Region
End Class
