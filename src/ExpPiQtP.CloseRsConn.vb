' Closes the ADODB recordsets and connections whose "Y" flags show them open, and sets up this
' form's paging, print and display state when it loads. CloseRsConn branches on GoVer. For values
' other than "LOCAL" and "AZURE" it closes each flagged recordset and then its connection; for
' those two it closes only the recordset. Each closed slot has its flag reset to "", so a second
' call skips it. The Load handler brackets ControlHide and CHANGETEXTBOXSTYLE with FormBgn
' "Y"/"N", resets the fields below, sizes the form, picks a caption from PRTFORM and calls
' PrtDocKind last.
Option Strict Off
Option Explicit On
Imports ADODB
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form
    Dim CSTPON As String
    Dim PircFst As Integer
    ''' <summary>
    ''' Set to 25 on load, alongside PircFst and PircBgnRec, which both start at 1.
    ''' </summary>
    Dim PircShowRec As Integer
    Dim PircBgnRec As Integer
    Dim PAGTRN As Object
    Dim NoTitleHigh As Double
    Dim ListChg As Object
    Dim PQChg As Object
    Dim NoItem As Object
    Dim PiPict2 As Object
    Dim FSTPRT As String
    Dim PSETRTN As String
    Dim T1 As Double
    ''' <summary>
    ''' Created from Pic1 in Load, so it draws only on Pic1 and is null until the form has loaded.
    ''' </summary>
    Dim g As Graphics
    Public Sub TEXTX()

    End Sub
    ''' <summary>
    ''' Each slot is guarded by its own RsOp flag, so closing never touches a recordset that was not
    ''' flagged "Y".
    ''' </summary>
    Public Sub CloseRsConn()
        ' In this branch each recordset is closed before its connection, and the flag is cleared
        ' only after both calls succeed.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If RsOpAuto = "Y" Then
                RsAuto.Close()
                ConnAuto.Close()
                ' Clearing the flag keeps the slot from being closed again on a later call.
                RsOpAuto = ""
            End If
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                Conn3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                Conn4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                Conn5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                Conn6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                Conn7.Close()
                RsOp7 = ""
            End If
            If RsOp8 = "Y" Then
                Rs8.Close()
                Conn8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                Conn9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                Conn10.Close()
                RsOp10 = ""
            End If
            If RsOp11 = "Y" Then
            End If
            If RsOp12 = "Y" Then
                Rs12.Close()
                Conn12.Close()
                RsOp12 = ""
            End If
            If RsOp13 = "Y" Then
            End If
            If RsOp14 = "Y" Then
            End If
            If RsOp16 = "Y" Then
            End If
            If RsOp17 = "Y" Then
            End If
            If RsOp18 = "Y" Then
            End If
            If RsOp19 = "Y" Then
                Rs19.Close()
                Conn19.Close()
                RsOp19 = ""
            End If
            If RsOp20 = "Y" Then
            End If
        Else
            If RsOpAuto = "Y" Then
                RsAuto.Close()
                RsOpAuto = ""
            End If
            If RsOp1 = "Y" Then
                Rs1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                RsOp7 = ""
            End If
            If RsOp8 = "Y" Then
                Rs8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                RsOp10 = ""
            End If
            If RsOp11 = "Y" Then
            End If
            If RsOp12 = "Y" Then
                Rs12.Close()
                RsOp12 = ""
            End If
            If RsOp13 = "Y" Then
            End If
            If RsOp14 = "Y" Then
            End If
            If RsOp15 = "Y" Then
            End If
            If RsOp6 = "Y" Then
            End If
            If RsOp17 = "Y" Then
            End If
            If RsOp18 = "Y" Then
            End If
            If RsOp19 = "Y" Then
                Rs19.Close()
                RsOp19 = ""
            End If
            If RsOp20 = "Y" Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Startup order matters: FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run,
    ''' then drops to "N" before the rest of setup.
    ''' </summary>
    Private Sub ExpPiQtP_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        g = Pic1.CreateGraphics()
        T1 = 0
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        FormBgn = "N"
        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
        CSTPON = "Y"
        PQChg = "1"
        ListChg = "1"
        NoItem = "N"
        PiPict2 = "N"
        AUTOOPEN = "N"
        PAGTRN = "N"
        FSTPRT = "Y"
        PSETRTN = ""
        ' The paging fields start at record 1 with 25 shown; for example, PircBgnRec = 1 and
        ' PircShowRec = 25.
        PircFst = 1
        PircShowRec = 25
        PircBgnRec = 1
        NoTitleHigh = 0
        Me.Top = 0
        ' Multiplying by zero always pins the form to the left edge. Width and height scale by
        ' ScrRate2 and ScrRate; for example, a ScrRate2 of 0.1 gives a width of 960.
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        FlashObj = ""
        FlashObj2 = ""
        MTN = "N"

        ' Each test is independent, so a PRTFORM value that matches none of them leaves the
        ' caption unchanged. PIENQ, QTENQ and PIENQSTAUTO share one caption.
        If PRTFORM = "PIEXCEL" Then Text = "官式發票資料轉 EXCEL"
        If PRTFORM = "QTEXCEL" Then Text = "報 價 單資料轉 EXCEL"
        If PRTFORM = "PIPFT" Or PRTFORM = "QTPFT" Then Text = "利潤分析表轉 EXCEL"
        If PRTFORM = "PIENQ" Or PRTFORM = "QTENQ" Or PRTFORM = "PIENQSTAUTO" Then Text = "工廠詢價單轉 EXCEL"
        If PRTFORM = "CNPIEXCEL" Then Text = "傳大陸訂單官式發票資料轉 EXCEL"
        If PRTFORM = "PICPI" Then Text = "官式發票資料轉 EXCEL[附圖片]"
        If PRTFORM = "PIENQMAIL" Then Text = "P/I工廠EXCEL詢價單發 E-MAIL"
        ' Called after the caption and state fields are set, so it runs against the fully
        ' initialised form.
        PrtDocKind()
    End Sub
End Class
