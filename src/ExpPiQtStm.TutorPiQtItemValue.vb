Partial Public Class ExpPiQtStm
    Inherits Form

    ''' <summary>
    ''' The method takes no arguments and returns nothing. Its inputs are PINO and PiQtItemTrn as
    ''' they stand when it is called. If PINO does not match, or PiQtItemTrn is outside 1 to 25 (for
    ''' example 0, a negative value or 26), no box is written and neither call runs, so the form
    ''' keeps what it showed before. Trim turns a PINO of Nothing into an empty string, so a missing
    ''' PINO just fails the match. Under the default Option Compare Binary the match is also
    ''' case-sensitive.
    ''' </summary>
    Public Sub TutorPiQtItemValue()
        ' Trim drops leading and trailing spaces from PINO before the match, so a padded
        ' "PI20171117" still selects the tutorial data.
        If Trim(PINO) = "PI20171117" Then
            ' Each line number is tested with its own If, not an ElseIf chain. If PiQtItemTrn has
            ' changed by the time a later test runs (for example inside LodrQtSaveItem), that
            ' later branch also runs in the same call. Switching to ElseIf would stop that.
            If PiQtItemTrn = 1 Then
                ' Every branch writes every box from Text10 to Text143, including the blank ones.
                ' This ensures nothing from the previously shown line survives into this one.
                ' Across all 25 lines, Text10, Text11 and Text12 carry the same part number, and
                ' Text113 always equals Text114.
                Text10.Text = "04111-24010" : Text11.Text = "04111-24010" : Text12.Text = "04111-24010" : Text13.Text = "CHK-1118SK" : Text14.Text = "TOYOTA" : Text15.Text = "COLOLLA" : Text16.Text = "3K" : Text17.Text = "" : Text18.Text = "100" : Text19.Text = "SETS" : Text110.Text = "10"
                Text111.Text = "" : Text112.Text = "MEGA" : Text113.Text = "210" : Text114.Text = "210" : Text115.Text = "" : Text116.Text = "20" : Text117.Text = "2.62" : Text118.Text = "13" : Text119.Text = "14" : Text120.Text = "FULL SET GASKET" : Text121.Text = ""
                ' Text130 is filled only in this first line, with "JUEGO DE JUNTAS". Every other
                ' line clears it.
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "JUEGO DE JUNTAS" : Text131.Text = "" : Text132.Text = "" : Text133.Text = ""
                Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "1" : Text141.Text = "" : Text142.Text = "" : Text143.Text = ""
            End If
            If PiQtItemTrn = 2 Then
                ' Every "FULL SET GASKET" line, this one included, has "SETS" in Text19. The
                ' oil-filter, tail-lamp and head-gasket lines all use "PCS".
                Text10.Text = "10101-H3927" : Text11.Text = "10101-H3927" : Text12.Text = "10101-H3927" : Text13.Text = "CHK-2211SK" : Text14.Text = "NISSAN" : Text15.Text = "SUNNY" : Text16.Text = "A12" : Text17.Text = "" : Text18.Text = "100" : Text19.Text = "SETS" : Text110.Text = "0"
                Text111.Text = "5.47" : Text112.Text = "MEGA" : Text113.Text = "140" : Text114.Text = "140" : Text115.Text = "" : Text116.Text = "20" : Text117.Text = "2.4" : Text118.Text = "14" : Text119.Text = "15" : Text120.Text = "FULL SET GASKET" : Text121.Text = "" : Text122.Text = "" : Text123.Text = ""
                Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = ""
                Text139.Text = "" : Text140.Text = "2" : Text141.Text = "" : Text142.Text = "" : Text143.Text = ""
            End If
            If PiQtItemTrn = 3 Then
                ' Only the part number, brand "TOYOTA", quantity fields and packing fields are
                ' filled. Text13, Text15, Text16 and Text17 stay empty.
                Text10.Text = "15601-41010" : Text11.Text = "15601-41010" : Text12.Text = "15601-41010" : Text13.Text = "" : Text14.Text = "TOYOTA" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "500" : Text19.Text = "PCS" : Text110.Text = "6"
                Text111.Text = "" : Text112.Text = "A003" : Text113.Text = "32" : Text114.Text = "32" : Text115.Text = "" : Text116.Text = "50" : Text117.Text = "3.2" : Text118.Text = "17" : Text119.Text = "18" : Text120.Text = "OIL FILTER" : Text121.Text = ""
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = ""
                Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "3" : Text141.Text = "" : Text142.Text = "" : Text143.Text = ""
            End If
            ' This is the first line that calls LodrQtSaveItem.
            If PiQtItemTrn = 4 Then
                Text10.Text = "MD-001445" : Text11.Text = "MD-001445" : Text12.Text = "MD-001445" : Text13.Text = "" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "300" : Text19.Text = "PCS" : Text110.Text = "0"
                ' Text118 and Text119 are empty only in this line. Every other line gives both a
                ' number.
                Text111.Text = "1.17" : Text112.Text = "A003" : Text113.Text = "30" : Text114.Text = "30" : Text115.Text = "" : Text116.Text = "50" : Text117.Text = "2.6" : Text118.Text = "" : Text119.Text = "" : Text120.Text = "OIL FILTER" : Text121.Text = "" : Text122.Text = "" : Text123.Text = ""
                Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = ""
                ' LodrQtSaveItem is the last statement on the line, after every box has been
                ' written. Anything it takes from the form therefore belongs to this line and not
                ' the previous one.
                Text138.Text = "" : Text139.Text = "" : Text140.Text = "4" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 5 Then
                Text10.Text = "26550-02W00" : Text11.Text = "26550-02W00" : Text12.Text = "26550-02W00" : Text13.Text = "" : Text14.Text = "NISSAN" : Text15.Text = "PICK-UP" : Text16.Text = "720" : Text17.Text = "73-80" : Text18.Text = "200" : Text19.Text = "PCS" : Text110.Text = "10"
                Text111.Text = "" : Text112.Text = "D006" : Text113.Text = "80" : Text114.Text = "80" : Text115.Text = "" : Text116.Text = "20" : Text117.Text = "3.2" : Text118.Text = "12" : Text119.Text = "14" : Text120.Text = "TAIL LAMP RH" : Text121.Text = ""
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = ""
                Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "5" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 6 Then
                Text10.Text = "26555-02W00" : Text11.Text = "26555-02W00" : Text12.Text = "26555-02W00" : Text13.Text = "" : Text14.Text = "NISSAN" : Text15.Text = "PICK-UP" : Text16.Text = "720" : Text17.Text = "" : Text18.Text = "200" : Text19.Text = "PCS" : Text110.Text = "10"
                Text111.Text = "" : Text112.Text = "D006" : Text113.Text = "80" : Text114.Text = "80" : Text115.Text = "" : Text116.Text = "20" : Text117.Text = "3.2" : Text118.Text = "12" : Text119.Text = "14" : Text120.Text = "TAIL LAMP LH" : Text121.Text = "" : Text122.Text = ""
                Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = ""
                Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "6" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 7 Then
                Text10.Text = "11115-70031" : Text11.Text = "11115-70031" : Text12.Text = "11115-70031" : Text13.Text = "MA-1239SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "100" : Text19.Text = "PCS" : Text110.Text = "0"
                Text111.Text = "5.62" : Text112.Text = "MEGA" : Text113.Text = "150" : Text114.Text = "150" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1.2" : Text118.Text = "18" : Text119.Text = "19" : Text120.Text = "HEAD GASKET" : Text121.Text = "" : Text122.Text = "" : Text123.Text = ""
                Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = ""
                Text138.Text = "" : Text139.Text = "" : Text140.Text = "7" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 8 Then
                Text10.Text = "11115-70010" : Text11.Text = "11115-70010" : Text12.Text = "11115-70010" : Text13.Text = "MA-1156sk" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "100" : Text19.Text = "PCS" : Text110.Text = "10"
                Text111.Text = "" : Text112.Text = "MEGA" : Text113.Text = "90" : Text114.Text = "90" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1.2" : Text118.Text = "18" : Text119.Text = "19" : Text120.Text = "HEAD GASKET" : Text121.Text = "" : Text122.Text = "" : Text123.Text = ""
                Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = ""
                Text138.Text = "" : Text139.Text = "" : Text140.Text = "8" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 9 Then
                Text10.Text = "11115-56010" : Text11.Text = "11115-56010" : Text12.Text = "11115-56010" : Text13.Text = "MA-1136SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "50" : Text19.Text = "PCS" : Text110.Text = "0"
                Text111.Text = "3.01" : Text112.Text = "MEGA" : Text113.Text = "80" : Text114.Text = "80" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1.2" : Text118.Text = "20" : Text119.Text = "21" : Text120.Text = "HEAD GASKET" : Text121.Text = "" : Text122.Text = "" : Text123.Text = ""
                Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = ""
                Text138.Text = "" : Text139.Text = "" : Text140.Text = "9" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 10 Then
                Text10.Text = "04111-58070" : Text11.Text = "04111-58070" : Text12.Text = "04111-58070" : Text13.Text = "CHK-1243SA" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "50" : Text19.Text = "SETS" : Text110.Text = "0"
                Text111.Text = "25.73" : Text112.Text = "MEGA" : Text113.Text = "680" : Text114.Text = "680" : Text115.Text = "" : Text116.Text = "10" : Text117.Text = "1.8" : Text118.Text = "12" : Text119.Text = "13" : Text120.Text = "FULL SET GASKET" : Text121.Text = "[METAL]" : Text122.Text = ""
                Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = "" : Text136.Text = ""
                Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "10" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 11 Then
                Text10.Text = "04111-48012" : Text11.Text = "04111-48012" : Text12.Text = "04111-48012" : Text13.Text = "CHK-1135SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "30" : Text19.Text = "SETS" : Text110.Text = "0"
                Text111.Text = "8.1" : Text112.Text = "MEGA" : Text113.Text = "210" : Text114.Text = "210" : Text115.Text = "" : Text116.Text = "20" : Text117.Text = "2.62" : Text118.Text = "15" : Text119.Text = "16" : Text120.Text = "FULL SET GASKET" : Text121.Text = ""
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = ""
                Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "11" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 12 Then
                Text10.Text = "04111-35190" : Text11.Text = "04111-35190" : Text12.Text = "04111-35190" : Text13.Text = "CHK-1229SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "20" : Text19.Text = "SETS" : Text110.Text = "0"
                ' For PiQtItemTrn = 12, the boxes end as follows: "04111-35190" in Text10 to
                ' Text12, "20" in Text18, "SETS" in Text19, "0" in Text110, "14.44" in Text111,
                ' "380" in Text113 and Text114, and "12" in Text140. Every other unused box is
                ' blank, and then LodrQtSaveItem runs once.
                Text111.Text = "14.44" : Text112.Text = "MEGA" : Text113.Text = "380" : Text114.Text = "380" : Text115.Text = "" : Text116.Text = "20" : Text117.Text = "2.62" : Text118.Text = "16" : Text119.Text = "17" : Text120.Text = "FULL SET GASKET" : Text121.Text = ""
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = ""
                Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "12" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 13 Then
                Text10.Text = "10101-03G25" : Text11.Text = "10101-03G25" : Text12.Text = "10101-03G25" : Text13.Text = "CHK-2311SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "100" : Text19.Text = "SETS" : Text110.Text = "0"
                Text111.Text = "8.1" : Text112.Text = "MEGA" : Text113.Text = "210" : Text114.Text = "210" : Text115.Text = "" : Text116.Text = "20" : Text117.Text = "2.62" : Text118.Text = "14" : Text119.Text = "15" : Text120.Text = "FULL SET GASKET" : Text121.Text = ""
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = ""
                Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "13" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 14 Then
                Text10.Text = "10101-W2526" : Text11.Text = "10101-W2526" : Text12.Text = "10101-W2526" : Text13.Text = "CHK-2324SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "50" : Text19.Text = "SETS" : Text110.Text = "0"
                Text111.Text = "18.98" : Text112.Text = "MEGA" : Text113.Text = "500" : Text114.Text = "500" : Text115.Text = "" : Text116.Text = "20" : Text117.Text = "3.2" : Text118.Text = "18" : Text119.Text = "19" : Text120.Text = "FULL SET GASKET" : Text121.Text = ""
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = ""
                Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "14" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 15 Then
                Text10.Text = "11044-H1000" : Text11.Text = "11044-H1000" : Text12.Text = "11044-H1000" : Text13.Text = "MA-2211SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "300" : Text19.Text = "PCS" : Text110.Text = "0"
                Text111.Text = "1.51" : Text112.Text = "MEGA" : Text113.Text = "40" : Text114.Text = "40" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1" : Text118.Text = "14" : Text119.Text = "15" : Text120.Text = "HEAD GASKET" : Text121.Text = ""
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = ""
                Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "15" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 16 Then
                Text10.Text = "10101-31U28" : Text11.Text = "10101-31U28" : Text12.Text = "10101-31U28" : Text13.Text = "CHK-2447SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "50" : Text19.Text = "SETS" : Text110.Text = "0"
                Text111.Text = "21.21" : Text112.Text = "MEGA" : Text113.Text = "560" : Text114.Text = "560" : Text115.Text = "" : Text116.Text = "20" : Text117.Text = "3.2" : Text118.Text = "20" : Text119.Text = "21" : Text120.Text = "FULL SET GASKET" : Text121.Text = ""
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = ""
                Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "16" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 17 Then
                Text10.Text = "10101-73P25" : Text11.Text = "10101-73P25" : Text12.Text = "10101-73P25" : Text13.Text = "CHK-2434SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "30" : Text19.Text = "SETS" : Text110.Text = "0"
                Text111.Text = "15.95" : Text112.Text = "MEGA" : Text113.Text = "420" : Text114.Text = "420" : Text115.Text = "" : Text116.Text = "20" : Text117.Text = "2.8" : Text118.Text = "17" : Text119.Text = "18" : Text120.Text = "FULL SET GASKET" : Text121.Text = ""
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = ""
                Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "17" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            ' "HEAD GASKET" lines use "PCS" in Text19 and "100" in Text116.
            If PiQtItemTrn = 18 Then
                Text10.Text = "11044-88A00" : Text11.Text = "11044-88A00" : Text12.Text = "11044-88A00" : Text13.Text = "MA-2419SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "100" : Text19.Text = "PCS" : Text110.Text = "0"
                ' Text111 3.75 and Text113 100 appear in this line only.
                Text111.Text = "3.75" : Text112.Text = "MEGA" : Text113.Text = "100" : Text114.Text = "100" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1.2" : Text118.Text = "17" : Text119.Text = "18" : Text120.Text = "HEAD GASKET" : Text121.Text = "" : Text122.Text = ""
                Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = ""
                Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "18" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 19 Then
                Text10.Text = "11044-10W01" : Text11.Text = "11044-10W01" : Text12.Text = "11044-10W01" : Text13.Text = "MA-2308SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "50" : Text19.Text = "PCS" : Text110.Text = "0"
                Text111.Text = "2.07" : Text112.Text = "MEGA" : Text113.Text = "55" : Text114.Text = "55" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1" : Text118.Text = "14" : Text119.Text = "15" : Text120.Text = "HEAD GASKET" : Text121.Text = "" : Text122.Text = ""
                Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = ""
                Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "19" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 20 Then
                Text10.Text = "11044-B9510" : Text11.Text = "11044-B9510" : Text12.Text = "11044-B9510" : Text13.Text = "MA-2265SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "200" : Text19.Text = "PCS" : Text110.Text = "0"
                Text111.Text = "1.51" : Text112.Text = "MEGA" : Text113.Text = "40" : Text114.Text = "40" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1" : Text118.Text = "14" : Text119.Text = "15" : Text120.Text = "HEAD GASKET" : Text121.Text = "" : Text122.Text = ""
                Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = ""
                Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "20" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 21 Then
                Text10.Text = "11044-74Y00" : Text11.Text = "11044-74Y00" : Text12.Text = "11044-74Y00" : Text13.Text = "MA-2406SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "50" : Text19.Text = "PCS" : Text110.Text = "0"
                Text111.Text = "3.01" : Text112.Text = "MEGA" : Text113.Text = "80" : Text114.Text = "80" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1.2" : Text118.Text = "15" : Text119.Text = "16" : Text120.Text = "HEAD GASKET" : Text121.Text = "" : Text122.Text = ""
                Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = ""
                Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "21" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 22 Then
                Text10.Text = "11044-H7200" : Text11.Text = "11044-H7200" : Text12.Text = "11044-H7200" : Text13.Text = "MA-2221SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "500" : Text19.Text = "PCS" : Text110.Text = "0"
                Text111.Text = "1.51" : Text112.Text = "MEGA" : Text113.Text = "40" : Text114.Text = "40" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1" : Text118.Text = "13" : Text119.Text = "14" : Text120.Text = "HEAD GASKET" : Text121.Text = "" : Text122.Text = ""
                Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = ""
                Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "22" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 23 Then
                Text10.Text = "11044-01M01" : Text11.Text = "11044-01M01" : Text12.Text = "11044-01M01" : Text13.Text = "MA-2231SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "500" : Text19.Text = "PCS" : Text110.Text = "0"
                Text111.Text = "1.51" : Text112.Text = "MEGA" : Text113.Text = "40" : Text114.Text = "40" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1" : Text118.Text = "14" : Text119.Text = "15" : Text120.Text = "HEAD GASKET" : Text121.Text = "" : Text122.Text = ""
                Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = ""
                Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "23" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 24 Then
                Text10.Text = "WL01-10-271" : Text11.Text = "WL01-10-271" : Text12.Text = "WL01-10-271" : Text13.Text = "MA-4480SA" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "200" : Text19.Text = "SETS" : Text110.Text = "0"
                Text111.Text = "16.24" : Text112.Text = "MEGA" : Text113.Text = "420" : Text114.Text = "420" : Text115.Text = "" : Text116.Text = "10" : Text117.Text = "2.8" : Text118.Text = "12" : Text119.Text = "13" : Text120.Text = "FULL SET GASKET" : Text121.Text = "[METAL]" : Text122.Text = ""
                Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = ""
                Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "24" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem()
            End If
            If PiQtItemTrn = 25 Then
                Text10.Text = "E301-10-271" : Text11.Text = "E301-10-271" : Text12.Text = "E301-10-271" : Text13.Text = "MA-4423SK" : Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = "" : Text18.Text = "500" : Text19.Text = "PCS" : Text110.Text = "0"
                Text111.Text = "1.89" : Text112.Text = "MEGA" : Text113.Text = "50" : Text114.Text = "50" : Text115.Text = "" : Text116.Text = "100" : Text117.Text = "1.2" : Text118.Text = "17" : Text119.Text = "18" : Text120.Text = "HEAD GASKET" : Text121.Text = "" : Text122.Text = ""
                Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = "" : Text134.Text = "" : Text135.Text = ""
                Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = "" : Text140.Text = "25" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : LodrQtSaveItem() : LOdrQtNbrAdd()
            End If
        End If
    End Sub

End Class
