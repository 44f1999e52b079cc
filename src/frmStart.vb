' Drives a serial-port service tool for a controller from one Windows Forms window. It restores
' window and port settings from the registry, opens Comm1, and keeps a five-column parameter grid
' (name, minimum, maximum, value, byte length) together with labels for the type, software,
' firmware and check values. The grid moves between .hpp text files, whose last line holds a
' DoChecksum value, and the device. btnParamWrite_Click sends the 1024-character hex image built
' by DoSend in sixteen 64-character blocks, and btnParamRead_Click collects sixteen blocks that
' ZerlegSatz and ParaInTab turn back into grid values and labels. Read, write, store and monitor
' start each begin with a one-letter command (R, W, P or I) answered through ACK and NAK
' characters, and each of them pauses Timer1 while the UI thread blocks. On the terminal tab,
' timRec polls the port and ShowLCD replays incoming text, CR, LF, backspace and ESC sequences
' onto a 25-row, 80-column list box, keeping the cursor in mZPos and mSPos.
Option Explicit On
Imports System.IO.Ports.SerialPort
Imports System.IO.Ports.Parity
Imports System.IO.Ports.StopBits
Imports System.IO.Ports.Handshake
Imports System.IO.Ports.SerialPinChange

Public Class frmStart

    Const HH_DISPLAY_TOPIC As Integer = &H0

    ''' <summary>
    ''' Byte length of each grid row, copied from column 4 by DoSend. ParaInTab checks the remaining
    ''' CPU data against it, so it holds the lengths from the last write, and zeros before any
    ''' write. Indices run from 0 to 512.
    ''' </summary>
    Private mParaLng(512) As Integer
    Private mEintrag(512) As String
    Private mPrtZeile(500) As Object
    ''' <summary>
    ''' Current parameter file name, kept equal to lblDateiname.Text. The read, write and store
    ''' handlers copy it from the label and refuse to run when it is empty.
    ''' </summary>
    Private mDateiAkt As String
    ''' <summary>
    ''' Set whenever a grid cell edit ends and cleared by AskChanged. While it is set, closing the
    ''' form offers to save the grid first.
    ''' </summary>
    Private mDataChgd As Boolean
    Private mD As String

    ''' <summary>
    ''' Reader shared by btnPrint_Click and pd_PrintPage. Each PrintPage call continues reading
    ''' where the previous page stopped, and btnPrint_Click closes the reader once Print returns.
    ''' </summary>
    Private streamToPrint As System.IO.StreamReader
    Private printFont As Font
    Private StartTime As Date

    ''' <summary>
    ''' Highest row index, not the row count. Arrays and loops sized by it cover rows 0 to 24, so
    ''' the screen has 25 rows.
    ''' </summary>
    Public Const LINECOUNT As Integer = 24
    ''' <summary>
    ''' Scratch copy of one screen row. It is taken from txtLCD, changed with Mid and written back
    ''' by WriteText and DoBS.
    ''' </summary>
    Private mLcdString(LINECOUNT) As String
    ''' <summary>
    ''' Characters collected after ESC. Only a sequence starting with Y grows past one character, up
    ''' to Y plus a row character and a column character.
    ''' </summary>
    Private mEscString As String
    Private mBSString As String
    ''' <summary>
    ''' ESC state flag: while it is true, ShowLCD hands each character to AddEscape instead of
    ''' ChrSelect.
    ''' </summary>
    Private mEscMerker As Boolean
    ''' <summary>
    ''' Backspace state flag: while it is true, ShowLCD hands each character to DoBS, which waits
    ''' for three spaces.
    ''' </summary>
    Private mBsMerker As Boolean
    ''' <summary>
    ''' Cursor row, 0 to LINECOUNT. ESC Y, LF, LcdRoll and LcdClear change it.
    ''' </summary>
    Private mZPos As Integer
    ''' <summary>
    ''' Cursor column, 0-based. CursorPos limits it to 79 and backspace keeps it at 0 or above,
    ''' while WriteText advances it by the length of the text written.
    ''' </summary>
    Private mSPos As Integer
    ''' <summary>
    ''' Printable characters collected by ChrSelect and not yet drawn. WriteText places them at the
    ''' cursor; CR, ESC and the end of each received chunk flush them.
    ''' </summary>
    Private mOutstr As String
    Private mPrompt As Boolean

    Private mComStatus As String
    Private mRootPath As String = "C:\"
    Private mStartzeit As Date
    ''' <summary>
    ''' File number of the log file, taken from FreeFile. LogFileWrite prints to it only while
    ''' btnLog is disabled, and btnLog_Click disables the button before opening the file.
    ''' </summary>
    Private mLogFileNr As Integer

    ''' <summary>
    ''' ASCII ACK (6) and NAK (21). They are the positive and negative replies in the device
    ''' exchanges, and ACK is also the marker ReadTo waits for after an ACK is sent.
    ''' </summary>
    Public Ack As String = Chr(6)
    Public Nak As String = Chr(21)

    Private Sub frmStart_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    Private Sub frmStart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim p As Process
        Dim AI As Integer = 0
        ' Counts running processes whose name equals the application title. This instance counts
        ' itself, so a count above one means another process with that name is running, and End
        ' stops this one before anything else loads.
        Dim procAry() As Process = Process.GetProcesses()
        For Each p In procAry
            If p.ProcessName = My.Application.Info.Title Then
                AI += 1
            End If
        Next
        If AI > 1 Then
            MsgBox("Is already running", MsgBoxStyle.Exclamation, "Already open")
            End
        End If

        Try

            Me.Text = "URO Service Tool"

            ' Moving pnlFirmware to x = 5000 takes it out of the visible area. This form hides the
            ' panel that way and shows it again by setting Left to 195 or 165.
            pnlFirmware.Left = 5000

            sbrTime.Text = Now.ToString("hh:mm:ss tt")
            sbrDauer.Text = Now.Day & "-" & Now.ToString("MMM") & "-" & Now.Year

            Me.Text = Me.Text & "Version: 9.2.3"

            ' GetSetting returns strings from the per-user registry keys it uses, and the results
            ' convert implicitly to the integer bounds. The defaults apply on first start;
            ' FormClosing and btnEnde_Click store the values again.
            Me.Left = GetSetting("ServTool", "Startup", "Left", "20")
            Me.Top = GetSetting("ServTool", "Startup", "Top", "20")
            Me.Width = GetSetting("ServTool", "Startup", "Width", "900")
            Me.Height = GetSetting("ServTool", "Startup", "Height", "550")

            btnLog.ToolTipText = "Aufzeichnung in ein Logbuch starten und stoppen"

            '----------------------- Parameter holen
            btnNewPort_Click(sender, e)
            ' btnNewPort_Click, just above, lists the ports and sets combo defaults. These lines
            ' then override Comm1 with the saved port, handshake and baud rate, and copy port and
            ' baud back into the combos, because OpenComPort reads only those two combos. With no
            ' port found, btnNewPort_Click shows a message and returns before filling the combos.
            Comm1.PortName = GetSetting("ServTool", "Startup", "Portname", Comm1.PortName)
            ' The handshake is saved as its numeric enum value, so it is read back through CInt.
            Comm1.Handshake = CInt(GetSetting("ServTool", "Startup", "Handshake", CStr(Comm1.Handshake)))
            Comm1.BaudRate = GetSetting("ServTool", "Startup", "Baudrate", Comm1.BaudRate)
            cboComPort.Text = Comm1.PortName
            cboBaudRate.Text = Comm1.BaudRate
            ' OpenComPort takes port and baud from the combos and forces XOn/XOff, so the
            ' handshake restored above does not survive the open.
            btnComOpen_Click(sender, e)

            ' StatusRefresh at the end of this block replaces this text with the full port
            ' summary.
            If Comm1.IsOpen Then
                sbrCom.Text = "COM-Interface ok"
            Else
                sbrCom.Text = "COM-Interface not available"
            End If
            ' A placeholder name, so the read, write and store handlers, which only refuse an
            ' empty name, work before any file is loaded.
            mDateiAkt = "NEW.INI"
            lblDateiname.Text = mDateiAkt
            mDataChgd = False

            pnlFirmware.Left = 5000

            ' Starts with 90 empty parameter rows; ParamFileLoad resizes the grid to the row count
            ' of the file.
            BuildGridParameter(90)

            txtLCD.BeginUpdate()
            ' Labels each of the 25 rows and gives row 0 a ruler with a 0 every ten columns.
            ' LcdClear below blanks every row to 80 spaces, so these texts exist only during Load.
            For I As Integer = 0 To LINECOUNT
                txtLCD.Items(I) = "Zeile" & I.ToString
            Next
            txtLCD.Items(0) = "Zeile0   0         0         0         0         0         0         0         0"
            txtLCD.SelectedItem = 3
            txtLCD.Text = "Zeile(2)"
            txtLCD.SelectedItem = 10
            txtLCD.Text = "Zeile(10)"
            txtLCD.EndUpdate()
            LcdClear()
            Timer1.Enabled = True
            StatusRefresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Blocks the UI thread for one second at the end of Load, before the form is first shown.
        System.Threading.Thread.Sleep(1000)

    End Sub

    Private Sub frmStart_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Fixed pixel margins of 68 and 70 keep the tab control and the grid inside the window as
        ' it is resized.
        TabControl1.Height = Me.Height - ToolStrip1.Height - Panel2.Height - 68
        dgvParameter.Height = TabControl1.Height - lblDateiname.Height - 70
    End Sub

    Private Sub frmStart_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' AskChanged may run the save handler with its own dialogs; closing goes on whatever the
        ' answer.
        If mDataChgd = True Then
            AskChanged()
        End If
        If Comm1.IsOpen Then
            Comm1.DiscardInBuffer()
            Comm1.Close()
        End If
        '----------------------- Parameter schreiben
        If Me.WindowState = FormWindowState.Normal Then
            ' Bounds are saved only in the Normal state, so a minimized or maximized size never
            ' becomes the next start size. The port settings below are saved in every window
            ' state.
            SaveSetting("ServTool", "Startup", "Left", Me.Left)
            SaveSetting("ServTool", "Startup", "Top", Me.Top)
            SaveSetting("ServTool", "Startup", "Width", Me.Width)
            SaveSetting("ServTool", "Startup", "Height", Me.Height)

        End If
        SaveSetting("ServTool", "Startup", "Portname", Comm1.PortName)
        SaveSetting("ServTool", "Startup", "Handshake", CStr(Comm1.Handshake))
        SaveSetting("ServTool", "Startup", "Baudrate", Comm1.BaudRate)


    End Sub

    Private Sub frmStart_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim ctrlChar As String
        Dim vt100key As String = "["
        Dim strvt100 As String = ""

        Select Case (e.KeyCode)
            Case Keys.Back
                strvt100 = Chr(127)
            Case Keys.Home
                ctrlChar = "H"
                strvt100 = strvt100 & ctrlChar
            Case Keys.Return
                strvt100 = ""
            Case Keys.F1
                strvt100 = ""
            Case Keys.F2
                strvt100 = Ack
            Case Keys.F3
                strvt100 = Nak
            Case Keys.F4
                strvt100 = ". "
        End Select
    End Sub

    ''' <summary>
    ''' Sends each typed character to the device unchanged while the port is open, whichever tab is
    ''' shown; with KeyPreview this includes keys typed into child controls. Typing also hides the
    ''' firmware panel.
    ''' </summary>
    Private Sub frmStart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If Comm1.IsOpen Then
            Comm1.Write(e.KeyChar)
        End If
        pnlFirmware.Left = 5000
    End Sub

    Private Sub txtLCD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLCD.KeyDown
        ' The screen selects nothing (SelectionMode.None): its own search for the typed letter
        ' would throw. The key has reached the form already (KeyPreview).
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Builds the status-bar summary. Port name, baud rate, data bits and stop bits come from
    ''' Comm1, but parity and handshake are the combo texts, which OpenComPort does not apply, so
    ''' the line can differ from the port's real settings. The icon is image 0 when the port is open
    ''' and 1 when closed, and Me.Refresh paints at once because callers block the UI thread
    ''' afterwards.
    ''' </summary>
    Sub StatusRefresh()
        Dim Baud As String
        Dim Datenbits As String
        Dim Zustand As String
        Dim Protokoll As String

        mComStatus = Comm1.PortName & ", " & Comm1.BaudRate
        Dim bild As System.Drawing.Image
        If Comm1.IsOpen Then
            bild = ImageList16.Images.Item(0)
        Else
            bild = ImageList16.Images.Item(1)
        End If
        sbrCom.Image = bild
        Me.Refresh()
        Dim Paritaet As String
        Dim Port As String = Comm1.PortName
        Datenbits = Comm1.DataBits
        Baud = Comm1.BaudRate
        Paritaet = cboParity.Text
        Dim Stoppbits As String = Comm1.StopBits
        Protokoll = cboHandshake.Text
        Zustand = " active "
        If Comm1.IsOpen = False Then
            Zustand = " not active "
        End If
        sbrCom.Text = Port & ", " & Baud & ", " & Datenbits & ", " & Paritaet & ", " & Stoppbits & ", " & Protokoll & ", " & Zustand
    End Sub

    ''' <summary>
    ''' Sizes the grid to five fixed-width columns, used throughout as name, minimum, maximum, value
    ''' and byte length, and to Reihen rows whose headers show 1-based numbers. A negative Reihen
    ''' makes RowCount throw, which the handler in ParamFileLoad reports for files with fewer than
    ''' seven lines.
    ''' </summary>
    Private Sub BuildGridParameter(Reihen As Integer)
        With Me.dgvParameter
            .ColumnCount = 5
            .RowCount = Reihen  '  MaxParam + 1
        End With
        dgvParameter.Width = 591

        dgvParameter.Columns(0).Width = 227
        dgvParameter.Columns(1).Width = 70
        dgvParameter.Columns(2).Width = 70
        dgvParameter.Columns(3).Width = 70
        dgvParameter.Columns(4).Width = 60
        For I As Integer = 0 To Reihen - 1
            dgvParameter.Rows(I).HeaderCell.Value = Str(I + 1)
        Next

    End Sub

    Private Sub btnEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnde.Click
        Dim antwort As MsgBoxResult
        antwort = MsgBox("Really Terminate? ", MsgBoxStyle.YesNo)

        '----------------------- Parameter schreiben
        If Me.WindowState = FormWindowState.Normal Then
            ' The settings are stored before the answer is checked, so they are saved even on No.
            ' On Yes, Close runs FormClosing, which saves them once more.
            SaveSetting("ServTool", "Startup", "Left", Me.Left)
            SaveSetting("ServTool", "Startup", "Top", Me.Top)
            SaveSetting("ServTool", "Startup", "Width", Me.Width)
            SaveSetting("ServTool", "Startup", "Height", Me.Height)

        End If
        SaveSetting("ServTool", "Startup", "Portname", Comm1.PortName)
        SaveSetting("ServTool", "Startup", "Handshake", CStr(Comm1.Handshake))
        SaveSetting("ServTool", "Startup", "Baudrate", Comm1.BaudRate)
        If antwort = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        frmAbout.Show()
    End Sub

    ''' <summary>
    ''' Reads the CPU parameters. It sends R, shows the reply, acknowledges it, waits for the
    ''' device's ACK, then receives blocks until a correct block headed F: arrives. Each good block
    ''' adds its 64 data characters to Satz, which ZerlegSatz splits into grid values and version
    ''' labels.
    ''' </summary>
    Private Sub btnParamRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParamRead.Click
        Dim Satz As String
        Dim Block As String
        Dim Fehler As Boolean
        Dim Checks As String
        Dim SchreibVersuch As Integer
        Dim Puff As String
        Dim Puff3 As String

        Try
            mDateiAkt = lblDateiname.Text
            If mDateiAkt = "" Then
                MsgBox("No actual file !", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Cursor.Current = Cursors.WaitCursor
            ' Opens the port with Comm1's current settings; unlike the write and store handlers,
            ' this one does not go through OpenComPort.
            If Comm1.IsOpen = False Then
                Comm1.Open()
            End If
            If Comm1.IsOpen = False Then
                MsgBox("NO CONNECTION !", MsgBoxStyle.Critical)
                Exit Sub
            End If
            StatusRefresh()
            Timer1.Enabled = False
            txtSerial.Text = txtSerial.Text & "R"
            sbrMeldung.Text = "reading CPU ..."
            LogFileWrite("SCHREIBEN: R" & vbCrLf)
            Comm1.DiscardInBuffer()
            Comm1.Write("R")
            System.Threading.Thread.Sleep(100)
            ' Whatever arrived within 100 ms is only shown and logged; it does not become part of
            ' the blocks.
            Puff = Comm1.ReadExisting
            txtSerial.Text = txtSerial.Text & Puff
            LogFileWrite("LESEN: " & Puff & vbCrLf)
            Comm1.Write(Ack)
            txtSerial.Text = txtSerial.Text & "<ACK>"
            System.Threading.Thread.Sleep(100)
            ' ReadTo blocks until the device sends ACK and returns the text before it, without the
            ' ACK itself.
            Puff = Comm1.ReadTo(Ack)
            txtSerial.Text = txtSerial.Text & Puff
            If Puff = Ack Then
                Puff = "<ACK>"
            End If
            LogFileWrite("LESEN: " & Puff & vbCrLf)
            Satz = ""
            Block = ""
            SchreibVersuch = 0
            Do
                Puff = ""
                sbrMeldung.Text = "Read Block: " & Strings.Left(Block, 1)
                ' A block is 68 characters: a two-character header such as 0: or F:, 64 data
                ' characters and two checksum characters. After each 10 ms pause, whatever has
                ' arrived is appended, and a pause with nothing new counts as a timeout and aborts
                ' the read.
                Do While Len(Puff) < 68
                    System.Threading.Thread.Sleep(10)
                    Puff3 = If(Comm1.BytesToRead > 0, Comm1.ReadExisting, "")
                    LogFileWrite("LESEN: " & Puff3 & vbCrLf)
                    If Puff3 = "" Then
                        MsgBox("TIMEOUT ERROR READ BLOCK", MsgBoxStyle.Exclamation)
                        ReadEnde()
                        Exit Sub
                    End If
                    Puff = Puff & Puff3
                Loop
                Block = Strings.Left(Puff, 2)
                sbrMeldung.Text = "Read Block: " & Strings.Left(Block, 1)
                ' Example: for a 68-character block, Mid from position 3 with length 64 keeps the
                ' data between header and checksum, and DoChecksum runs over the first 66
                ' characters, header included.
                Puff3 = Mid(Puff, 3, Len(Puff) - 4)
                Checks = DoChecksum(Strings.Left(Puff, Len(Puff) - 2))
                LogFileWrite("CHEKSUM: " & Checks & vbCrLf)
                ' A block is accepted only when the checksum matches its last two characters and
                ' it is exactly 68 characters long, so extra characters from a following block
                ' also draw a NAK. SchreibVersuch counts consecutive failures and resets on
                ' success; the sixth failure in a row aborts.
                If Checks = Strings.Right(Puff, 2) And Len(Puff) = 68 Then
                    Comm1.Write(Ack)
                    LogFileWrite("SCHREIBEN: ACK" & vbCrLf)
                    Fehler = False
                    SchreibVersuch = 0
                    Satz = Satz & Puff3
                Else
                    Comm1.Write(Nak)
                    LogFileWrite("SCHREIBEN: NAK" & vbCrLf)
                    Fehler = True
                    SchreibVersuch = SchreibVersuch + 1
                    If SchreibVersuch > 5 Then
                        MsgBox("READING ERROR", MsgBoxStyle.Exclamation)
                        ReadEnde()
                        Exit Sub
                    End If
                End If
                System.Threading.Thread.Sleep(20)
            Loop Until Block = "F:" And Fehler = False
            ' With blocks 0: to F:, Satz holds 16 × 64 = 1024 characters, the length ZerlegSatz
            ' expects.
            ZerlegSatz(Satz)
            MsgBox("READING SUCCESFUL", MsgBoxStyle.OkOnly)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        sbrMeldung.Text = ""
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Cleanup for the aborted read paths, which leave through Exit Sub and so skip the status
    ''' reset at the end of btnParamRead_Click.
    ''' </summary>
    Private Sub ReadEnde()
        Cursor.Current = Cursors.Default
        sbrCom.Text = ""
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes the grid to the CPU. It sends W, waits for the device's W, acknowledges, waits for
    ''' the device's ACK, then sends all 16 blocks without waiting for a reply between them.
    ''' </summary>
    Private Sub btnParamWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParamWrite.Click
        Dim Header As String
        Dim Sammel As String
        Dim Puffer As String
        Dim Checks As String
        Dim Adresse As Integer

        If Comm1.IsOpen = False Then
            OpenComPort()
        End If
        If Comm1.IsOpen = False Then
            MsgBox("NO CONNECTION !", MsgBoxStyle.Critical)
            Exit Sub
        End If
        mDateiAkt = lblDateiname.Text
        If mDateiAkt = "" Then
            MsgBox("No actual file !", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Try
            Cursor.Current = Cursors.WaitCursor
            Timer1.Enabled = False
            StatusRefresh()
            ' DoSend builds the whole image before any byte is sent, so a cell that cannot be
            ' converted fails before the exchange starts.
            Sammel = DoSend()
            sbrMeldung.Text = "writing to CPU ..."
            Comm1.DiscardInBuffer()
            Comm1.Write("W")
            txtSerial.Text = txtSerial.Text & "W"
            System.Threading.Thread.Sleep(200)
            ' ReadTo returns the text before the device's W, and whatever is already buffered is
            ' appended so the reply is shown in full.
            Puffer = Comm1.ReadTo("W") ' waiting for answer
            Puffer = Puffer & If(Comm1.BytesToRead > 0, Comm1.ReadExisting, "")
            txtSerial.Text = txtSerial.Text & Puffer

            Comm1.Write(Ack)
            System.Threading.Thread.Sleep(100)
            Puffer = Comm1.ReadTo(Ack) ' waiting for answer
            Puffer = Puffer & If(Comm1.BytesToRead > 0, Comm1.ReadExisting, "")
            txtSerial.Text = txtSerial.Text & "<ACK>"
            Comm1.DiscardInBuffer()

            ' Each block is a header 0: to F: made from Hex(Adresse), 64 characters cut from the
            ' front of Sammel, and DoChecksum over header and data. This is the same 68-character
            ' layout btnParamRead_Click checks. Example: Adresse 10 gives Hex A and the header A:.
            ' DoSend returns exactly 1024 characters when it does not throw, which fills the
            ' sixteen blocks.
            For Adresse = 0 To 15
                Header = Strings.Right(Hex(Adresse) & ":", 2)
                Puffer = Strings.Left(Sammel, 64)
                Sammel = Strings.Right(Sammel, Len(Sammel) - 64)
                Checks = DoChecksum(Header & Puffer)
                sbrMeldung.Text = "Write Block: " & Strings.Left(Header, 1)
                Comm1.Write(Header & Puffer & Checks)
            Next
            MsgBox("TRANSFER SUCCESFUL", MsgBoxStyle.OkOnly)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            MsgBox("TRANSFER ERROR", MsgBoxStyle.OkOnly)
        End Try
        sbrMeldung.Text = ""
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Asks the CPU to store its parameters in EEPROM. It sends P, waits for the device's P,
    ''' acknowledges and waits for ACK, allows 5 s for storing, then acknowledges again and waits
    ''' for a final ACK before reporting success.
    ''' </summary>
    Private Sub btnProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProg.Click
        If Comm1.IsOpen = False Then
            OpenComPort()
        End If
        If Comm1.IsOpen = False Then
            MsgBox("NO CONNECTION !", MsgBoxStyle.Critical)
            Exit Sub
        End If
        mDateiAkt = lblDateiname.Text
        If mDateiAkt = "" Then
            MsgBox("No actual file !", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            Timer1.Enabled = False
            Comm1.DiscardInBuffer()
            StatusRefresh()
            Comm1.Write("P")
            txtSerial.Text = txtSerial.Text & "P"
            System.Threading.Thread.Sleep(100)
            Dim Puffer As String
            Puffer = Comm1.ReadTo("P") ' waiting for answer
            txtSerial.Text = txtSerial.Text & Puffer
            Me.Refresh()
            Comm1.DiscardInBuffer()
            Comm1.Write(Ack)
            System.Threading.Thread.Sleep(100)
            Puffer = Comm1.ReadTo(Ack)
            txtSerial.Text = txtSerial.Text & "<ACK>"
            Me.Refresh()
            sbrMeldung.Text = "storing ..."
            Me.Refresh()
            ' The UI thread is blocked for the whole 5 s storing time; the Refresh calls above
            ' paint the status text first.
            System.Threading.Thread.Sleep(5000)
            Comm1.Write(Ack)
            System.Threading.Thread.Sleep(50)
            Puffer = Comm1.ReadTo(Ack)
            txtSerial.Text = txtSerial.Text & "<ACK>"
            Me.Refresh()
            MsgBox("EEPROM-STORING SUCCESFUL", MsgBoxStyle.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            MsgBox("EEPROM-STORING ERROR", MsgBoxStyle.Exclamation)
        End Try
        sbrMeldung.Text = ""
        Cursor.Current = Cursors.Default
        Timer1.Enabled = True
    End Sub

    Private Sub btnParamdateiLesen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParamdateiLesen.Click
        Dim antwort As MsgBoxResult
        ' This question comes before the file dialog; a checksum mismatch later in ParamFileLoad
        ' asks again.
        antwort = MsgBox("Really overwrite all values? ", MsgBoxStyle.YesNo)
        If antwort = MsgBoxResult.Yes Then
            sbrMeldung.Text = "File reading:  "

            ofdParamFile.Title = "Open Parameter-File"
            ofdParamFile.Filter = "Parameter Files (*.hpp)|*.hpp"
            ofdParamFile.FileName = "*.hpp"
            If ofdParamFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                ParamFileLoad(ofdParamFile.FileName)
            End If
        End If
    End Sub

    Private Sub btnParamdateiSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParamdateiSpeichern.Click
        Dim mRows As Integer
        Dim mCols As Integer
        Try
            ' All five cells of every row must be filled before the dialog opens; the message
            ' names the 1-based row number.
            For mRows = 0 To dgvParameter.RowCount - 1
                For mCols = 0 To 4
                    If dgvParameter.Rows(mRows).Cells(mCols).Value Is Nothing Then
                        MsgBox("Value " & Strings.Format(mRows + 1, "") & " is empty. Please check")
                        Exit Sub
                    End If
                Next
            Next

            sfdParamFile.Title = "Save ParameterFile"
            sfdParamFile.Filter = "Parameter Files (*.hpp)|*.hpp | All types (*.*)|*.* "
            sfdParamFile.FileName = "*.hpp"
            If sfdParamFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                ParamFileSave(sfdParamFile.FileName)
            Else
                Exit Sub
            End If

            sbrMeldung.Text = "File saved:  " & sfdParamFile.FileName
            SaveSetting("ServTool", "Startup", "Startfile", "")
        Catch ex As Exception
            MsgBox("Error saving file." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a header line with column names and the current time, then one
    ''' name;min;max;value;bytes line per grid row. After those come the five version lines #506 to
    ''' #510, and a last line holding DoChecksum over every row line and version line joined without
    ''' line breaks, header excluded. ParamFileLoad rebuilds the same joined text from the second
    ''' line to the second-last line to check it.
    ''' </summary>
    Private Sub ParamFileSave(DateiName As String)
        Dim Header As String
        Dim FNo As Integer
        Dim iParam As Integer
        Dim Versions2 As String
        Dim Versions1 As String
        Dim Versions0 As String
        Dim Versions As String
        Dim VersCheck As String
        Dim J As Integer
        Dim Firm As String
        Dim FVoll As Integer
        Dim FNiedrig As Integer
        Dim FHoch As Integer
        Dim Stelle As Integer
        Dim tValue As String = ""
        Dim tSumme As String = ""

        FNo = FreeFile()
        FileOpen(FNo, DateiName, OpenMode.Output)

        ' A file holds at most 256 parameter rows.
        If dgvParameter.RowCount > 256 Then
            MsgBox("Too many lines ...")
            FileClose(FNo)
            Exit Sub
        End If

        lblDateiname.Text = DateiName
        Header = "Name   " & "Min   " & "Max   " & "Value   " & "Byte   " & Now & vbCrLf
        Print(FNo, Header)
        For iParam = 0 To dgvParameter.RowCount - 1
            If dgvParameter.Rows(iParam).Cells(0).Value IsNot Nothing Then
                tValue = dgvParameter.Rows(iParam).Cells(0).Value.ToString & ";"
            Else
                MsgBox("Value " & Strings.Format(iParam + 1, "") & " is empty. Please check")
                Exit Sub
            End If
            If dgvParameter.Rows(iParam).Cells(1).Value IsNot Nothing Then
                tValue = tValue & dgvParameter.Rows(iParam).Cells(1).Value.ToString & ";"
            Else
                MsgBox("Value " & Strings.Format(iParam + 1, "") & " is empty. Please check")
            End If
            If dgvParameter.Rows(iParam).Cells(2).Value IsNot Nothing Then
                tValue = tValue & dgvParameter.Rows(iParam).Cells(2).Value.ToString & ";"
            Else
                MsgBox("Value " & Strings.Format(iParam + 1, "") & " is empty. Please check")
            End If
            If dgvParameter.Rows(iParam).Cells(3).Value IsNot Nothing Then
                tValue = tValue & dgvParameter.Rows(iParam).Cells(3).Value.ToString & ";"
            Else
                MsgBox("Value " & Strings.Format(iParam + 1, "") & " is empty. Please check")
            End If
            If dgvParameter.Rows(iParam).Cells(4).Value IsNot Nothing Then
                tValue = tValue & dgvParameter.Rows(iParam).Cells(4).Value.ToString
            Else
                MsgBox("Value " & Strings.Format(iParam + 1, "") & " is empty. Please check")
            End If
            tSumme = tSumme & tValue
            Print(FNo, tValue & vbCrLf)
        Next
        ' #506 stores the type number as a whole number; for example, lblTypzahl 99 gives #506=99.
        Versions2 = "#506=" & Strings.Format(Val(lblTypzahl.Text), "0")
        tSumme = tSumme & Versions2
        Versions1 = lblSoft.Text
        ' Drops the dot from the software version, so 12.3 becomes #507=123; ShowVersion puts the
        ' dot back before the last digit. lblSoft must contain a dot, because with none J is 0 and
        ' Strings.Left receives -1.
        J = InStr(Versions1, ".")
        Versions1 = Strings.Left(Versions1, J - 1) & Strings.Right(Versions1, Len(Versions1) - J)
        Versions1 = "#507=" & Versions1
        tSumme = tSumme & Versions1
        Firm = lblFirm.Text
        ' Splits the firmware label into a high byte and a low byte. Example: " 003.00" trims to
        ' 003 and joins with 00 into 00300, Val gives 300, FHoch = Int(300 / 256) = 1 and FNiedrig
        ' = 300 - 256 = 44, written as #508=1 and #509=44.
        Stelle = InStr(Firm, ".")
        Firm = Trim(Strings.Left(Firm, Stelle - 1)) & Strings.Right(Firm, Len(Firm) - Stelle)
        FVoll = Val(Firm)
        FHoch = Int(FVoll / 256)
        FNiedrig = FVoll - FHoch * 256
        Versions0 = "#508=" & Strings.Format(FHoch, "")
        tSumme = tSumme & Versions0
        Versions = "#509=" & Strings.Format(FNiedrig, "")
        tSumme = tSumme & Versions
        ' lblCheck.Text is written as it stands, including the leading space ZerlegSatz puts in
        ' front of it; ShowVersion trims it on load.
        VersCheck = "#510=" & lblCheck.Text
        tSumme = tSumme & VersCheck
        Print(FNo, Versions2 & vbCrLf)
        Print(FNo, Versions1 & vbCrLf)
        Print(FNo, Versions0 & vbCrLf)
        Print(FNo, Versions & vbCrLf)
        Print(FNo, VersCheck & vbCrLf)
        Print(FNo, DoChecksum(tSumme))
        FileClose(FNo)
    End Sub

    ''' <summary>
    ''' Loads a parameter file in the layout ParamFileSave writes. All lines go into tZeile, and the
    ''' last line is checked as the checksum. Lines starting with # then set the version labels, and
    ''' lines with semicolons fill the grid.
    ''' </summary>
    Private Sub ParamFileLoad(DateiName As String)
        Dim tSumme As String
        Dim sArray() As String
        Dim FNo As Integer
        Dim Line As String = ""
        Dim iParam As Integer
        Dim jParam As Integer
        Dim lParam As Integer = 0
        Dim OK As Boolean
        Dim OKK As Boolean
        Dim tNam As String
        Dim tMin As String
        Dim tMax As String
        Dim tVal As String
        Dim tBytes As String
        ' Holds at most 201 lines (indices 0 to 200); a longer file throws inside the read loop
        ' and ends in the error message.
        Dim tZeile(200)
        Dim Rumpf As String
        Dim ChecksumDatei As String
        Dim ChecksumErrechnet As String

        FNo = FreeFile()

        ReDim sArray(5)
        OK = True
        Try
            FileOpen(FNo, DateiName, OpenMode.Input)
            Do Until EOF(FNo)
                Line = LineInput(FNo)
                tZeile(lParam) = Line
                lParam = lParam + 1
            Loop
            FileClose(FNo)
            If lParam < 1 Then
                MessageBox.Show("Empty File")
                Exit Sub
            End If

            tSumme = ""
            '######### zur Ckecksumme#
            For jParam = 1 To lParam - 2
                tSumme = tSumme & tZeile(jParam)
            Next
            ChecksumDatei = tZeile(lParam - 1)
            ChecksumErrechnet = DoChecksum(tSumme)

            ' Checked before the grid is filled, so answering No leaves grid, labels and file name
            ' as they were.
            If ChecksumDatei <> ChecksumErrechnet Then
                Dim Quest As String
                Dim Antwort As String
                Quest = "Checksum failure in file " & vbCrLf
                Quest = Quest & DateiName & vbCrLf
                Quest = Quest & "! Proceed loading?"
                Antwort = MsgBox(Quest, MsgBoxStyle.YesNo + MsgBoxStyle.Critical)
                If Antwort = vbNo Then
                    Exit Sub
                End If
            End If
            lblDateiname.Text = DateiName
            mDateiAkt = lblDateiname.Text

            ' Rows = lines minus 7, for the header, the five version lines and the checksum line.
            ' Example: 90 parameters give 97 lines and 90 rows. Parameter line n, counting the
            ' header as 0, fills row n - 1, so parameter lines must come before the version lines;
            ' the checksum line is skipped when it holds no semicolon.
            BuildGridParameter(lParam - 7)
            '######### Daten kopieren
            For iParam = 1 To lParam - 1
                If Strings.Left(tZeile(iParam), 1) = "#" Then
                    ShowVersion(tZeile(iParam))
                Else
                    If InStr(tZeile(iParam), ";") > 0 Then
                        ' Split with a limit of 5 puts any further semicolons into the byte
                        ' column. A line with fewer than four semicolons leaves sArray too short,
                        ' and the exception ends the load.
                        sArray = Split(tZeile(iParam), ";", 5)
                        tNam = sArray(0)
                        tMin = sArray(1)
                        tMax = sArray(2)
                        tVal = sArray(3)
                        tBytes = sArray(4)
                        ' Out-of-range values are still shown in the grid; each one gets its own
                        ' message, and OK gathers them into the summary warning below.
                        OKK = FileLoadCheckValue(tNam, tVal, tMin, tMax)

                        If OKK = False Then
                            OK = OKK
                        End If

                        If Len(tZeile(iParam)) > 0 Then
                            dgvParameter.Rows(iParam - 1).Cells(0).Value = tNam
                            dgvParameter.Rows(iParam - 1).Cells(1).Value = tMin
                            dgvParameter.Rows(iParam - 1).Cells(2).Value = tMax
                            dgvParameter.Rows(iParam - 1).Cells(3).Value = tVal
                            dgvParameter.Rows(iParam - 1).Cells(4).Value = tBytes
                        End If
                    End If
                End If
            Next
            '#######################
            If OK = False Then
                Rumpf = "The data in that opened file are not completely correct. " & vbCrLf
                Rumpf = Rumpf & "You can go on, but be carefully and save new correct data!"
                MsgBox(Rumpf, MsgBoxStyle.Exclamation)
            End If

            ' Shows the firmware panel with the loaded version labels and focuses its OK button.
            pnlFirmware.Left = 195
            btnOK.Focus()
        Catch ex As Exception
            FileClose(FNo)
            MsgBox("Error reading file." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Val turns each text into a number, with unreadable text becoming 0, and the value is rounded
    ''' to Integer before the bounds are compared. Example: tVal 7 with tMin 0 and tMax 5 shows a
    ''' message and returns False.
    ''' </summary>
    Private Function FileLoadCheckValue(tNam As String, tVal As String, tMin As String, tMax As String) As Boolean
        Dim Meldung As String
        Dim Vor As Integer
        Dim Ret As Boolean = True

        Vor = Val(tVal)
        If Vor < Val(tMin) Or Vor > Val(tMax) Then
            Meldung = "Parameter " & tNam & " is out of limits"
            MsgBox(Meldung, MsgBoxStyle.Exclamation)
            Ret = False
        End If
        Return Ret
    End Function

    ''' <summary>
    ''' Reads a version line shaped like #507=123: the three characters after # select the label,
    ''' and up to five characters after = give the value. Any value above 255 is replaced by 0 with
    ''' a warning, so each field must fit in one byte.
    ''' </summary>
    Private Sub ShowVersion(ByVal Vers As String)
        Dim sNum As Integer
        Dim Value As String
        Dim Warn As String

        sNum = Val(Mid(Vers, 2, 3))
        Value = Mid(Vers, 6, 5)
        If Val(Value) > 255 Then
            Value = "0"
            Warn = "Parameter-error at " & Str(sNum) & vbCrLf
            Warn = Warn & "Parameter is set to zero!"
            MsgBox(Warn, MsgBoxStyle.OkOnly)
        End If
        ' #506 maps 0 and 1 to themselves and any larger type to 99. Setting lblFirmNach for #509
        ' makes its TextChanged handler rebuild lblFirm from both labels, so #508 has to come
        ' first, as ParamFileSave writes it. TextChanged fires only when the text differs from
        ' before.
        Select Case sNum
            Case 506
                If Value = 0 Then
                    lblTypzahl.Text = 0
                End If
                If Value = 1 Then
                    lblTypzahl.Text = 1
                End If
                If Value > 1 Then
                    lblTypzahl.Text = 99
                End If
            Case 507
                Dim Tmp As String
                Dim Rstr As String
                Dim Lstr As String
                Tmp = Trim(Value)
                Rstr = Strings.Right(Tmp, 1)
                ' Example: 123 becomes 12.3, with the dot placed before the last digit.
                Lstr = Strings.Left(Tmp, Len(Tmp) - 1)
                lblSoft.Text = Lstr & "." & Rstr
            Case 508
                lblFirmVor.Text = (Value)
            Case 509
                lblFirmNach.Text = Value
            Case 510
                Value = Trim(Value)
                lblCheck.Text = Value
        End Select
    End Sub

    ''' <summary>
    ''' A Yes runs the save button's handler, whose own checks or dialog can still stop the save;
    ''' the changed flag is cleared either way.
    ''' </summary>
    Sub AskChanged()
        Dim iAns As Integer

        iAns = MsgBox("Data changed. Save ?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, My.Application.Info.Title)
        If iAns = MsgBoxResult.Yes Then
            btnParamdateiSpeichern.PerformClick()
        End If
        mDataChgd = False
    End Sub

    Private Function Strich(Zeilen As String) As String
        If Zeilen = "" Then
            Strich = "________________________"
        Else
            Strich = Zeilen
        End If
    End Function

    ''' <summary>
    ''' Builds the 1024-character hex image sent by btnParamWrite_Click. It holds one hex field per
    ''' grid row, zero padding up to 1012 characters, and a 12-character trailer with the type,
    ''' software, firmware and check values in the positions ZerlegSatz reads back.
    ''' </summary>
    Function DoSend() As String
        Dim Daten As String
        Dim Paramvers As String
        Dim Soft2 As String
        Dim Firm2 As String
        Dim Stelle As Integer
        Dim Firm3 As Integer
        Dim Voll As Integer
        Dim LeerFill As String
        Dim Soft1 As String
        Dim Firm1 As String
        Dim Firm0 As String
        Dim Check As String
        Dim K As Integer
        Dim Para As String
        Daten = ""

        ' Each value becomes four hex digits, or two when the row's byte length is 1, which keeps
        ' only the low byte. Example: 300 with 2 bytes gives 012C, 20 with 1 byte gives 14, and
        ' 300 with 1 byte gives 2C.
        For K = 0 To dgvParameter.RowCount - 1
            Para = dgvParameter.Rows(K).Cells(3).Value
            mParaLng(K) = dgvParameter.Rows(K).Cells(4).Value
            Paramvers = Strings.Right("0000" & Hex(Para), 4)
            If mParaLng(K) = 1 Then
                Paramvers = Strings.Right(Paramvers, 2)
            End If
            Daten = Daten & Paramvers
        Next
        Paramvers = StrDup(12, "0")
        ' 1012 hex characters hold 506 data bytes; more row data than that gives StrDup a negative
        ' count, and it throws.
        Daten = Daten & StrDup((1012 - Len(Daten)), "0")
        '###########################################
        Soft1 = lblSoft.Text
        ' Software 12.3 becomes 123, which Hex turns into 7B; a label without a dot gives 00.
        If InStr(Soft1, ".") Then
            Soft2 = Soft1
            Stelle = InStr(Soft2, ".")
            Soft2 = Strings.Left(Soft2, Stelle - 1) & Strings.Right(Soft2, Len(Soft2) - Stelle)
            Voll = Val(Soft2)
            Soft1 = Strings.Right("00" & Hex(Voll), 2)
        Else
            Soft1 = "00"
        End If
        Firm1 = lblFirm.Text
        ' Firmware " 003.00" becomes 300 and then 012C, the high byte and low byte ZerlegSatz
        ' reads separately; a label without a dot gives 0065.
        If InStr(Firm1, ".") Then
            Firm2 = Firm1
            Stelle = InStr(Firm2, ".")
            Firm2 = Trim(Strings.Left(Firm2, Stelle - 1)) & Strings.Right(Firm2, Len(Firm2) - Stelle)
            Firm3 = Val(Firm2)
            Firm0 = Strings.Right("0000" & Hex(Firm3), 4)
        Else
            Firm0 = "0065"
        End If
        Check = Strings.Right("00" & lblCheck.Text, 2)
        ' Trailer layout: characters 1-2 type, 3-4 software, 5-8 firmware, 9-10 check, and 11-12
        ' left as 00. Example: type 99 gives 63.
        Mid(Paramvers, 1, 2) = Strings.Right("00" & Hex(lblTypzahl.Text), 2)
        Mid(Paramvers, 3, 2) = Soft1
        Mid(Paramvers, 5, 4) = Firm0
        Mid(Paramvers, 9, 2) = Check
        DoSend = Daten & Paramvers
    End Function

    Public Sub ZerlegDat(k As Integer, x As String, Fehler As Boolean)

    End Sub

    ''' <summary>
    ''' Unpacks the 1024 characters read from the CPU. The last 12 give type, software, firmware and
    ''' check in the layout DoSend writes, and ParaInTab spreads the data over the grid rows. A
    ''' wrong length only warns. A type that differs from lblTypzahl stops the method before the
    ''' grid or the version labels change.
    ''' </summary>
    Public Sub ZerlegSatz(Sammel As String)
        Dim Puffer As String
        Dim Meldung As String = "NR. OF PARAMETERS ERROR"
        Dim Typ, FHoch, Soft As Integer
        Dim SoftVersion As String
        Dim FNiedrig As Integer
        Dim Check As String

        If Len(Sammel) <> 1024 Then
            MsgBox(Meldung, MsgBoxStyle.Exclamation)
        End If
        Puffer = Strings.Right(Sammel, 12)
        Typ = Val("&H" & Mid(Puffer, 1, 2))
        Soft = Val("&H" & Mid(Puffer, 3, 2))
        FHoch = Val("&H" & Mid(Puffer, 5, 2))
        FNiedrig = Val("&H" & Mid(Puffer, 7, 2))
        Check = Mid(Puffer, 9, 2)
        pnlFirmware.Left = 195
        btnOK.Focus()

        If lblTypzahl.Text <> Strings.Format(Typ, "") Then
            Meldung = "Different types! " & vbCrLf
            Meldung = Meldung & "Data transfer will be terminated" & vbCrLf & vbCrLf
            Meldung = Meldung & "Before reading CPU please load equivalent parameter file from PC"
            MsgBox(Meldung, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Example: Soft = &H7B = 123 gives "123", then "12.3".
        SoftVersion = Strings.Format(Soft, "000")
        SoftVersion = Strings.Left(SoftVersion, 2) & "." & Strings.Right(SoftVersion, 1)
        Puffer = Trim(lblSoft.Text)
        ' A different software version only shows the message from VersionMelder; the grid is
        ' filled afterwards anyway.
        If Puffer <> SoftVersion Then
            VersionMelder(SoftVersion)
        End If
        ParaInTab(Sammel)
        ' Example: FHoch 1 and FNiedrig 44 give 300, formatted 00300 and shown as " 003.00"; 1234
        ' would show as " 012.34".
        Puffer = Strings.Format((FHoch * 256 + FNiedrig), "00000")
        lblFirm.Text = " " & Strings.Left(Puffer, 3) & "." & Strings.Format(Val(Strings.Right(Puffer, 2)), "00")
        lblCheck.Text = " " & Check
        pnlFirmware.Left = 195
        btnOK.Focus()
    End Sub

    Public Sub VersionMelder(tY As String)
        Dim Versions As String
        Versions = "Version CPU parameters: " & tY & vbCrLf
        Versions = Versions & "Version file parameters: " & lblSoft.Text & vbCrLf & vbCrLf
        Versions = Versions & "The Versions of CPU and file parameters are differing. "
        Versions = Versions & "This will overwrite the file parameters with the actual CPU parameters. "
        Versions = Versions & "Therefore new file parameters are set to zero. "
        MsgBox(Versions, MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' Writes CPU values into column 3, taking from the front of tX twice as many hex characters as
    ''' the row's byte length. Example: byte length 2 and tX starting with 012C give 300. Values
    ''' outside the limits in columns 1 and 2 are kept but produce one summary warning.
    ''' </summary>
    Public Sub ParaInTab(tX)
        Dim Ausserhalb As Boolean = True
        Dim ok As Boolean = True
        Dim iParam As Integer
        Dim pMIN As Long
        Dim pMAX As Long
        Dim tHex As String
        Dim tParaName As String
        Dim meldung As String
        Dim dForm As String

        For iParam = 0 To dgvParameter.Rows.Count - 1
            ' The length check uses mParaLng from DoSend, while the slice below uses column 4.
            If Len(tX) < mParaLng(iParam) * 2 Then
                MsgBox("Wrong parameter length ... ", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            tParaName = dgvParameter.Rows(iParam).Cells(0).Value
            pMIN = dgvParameter.Rows(iParam).Cells(1).Value
            pMAX = dgvParameter.Rows(iParam).Cells(2).Value
            tHex = Strings.Left(tX, dgvParameter.Rows(iParam).Cells(4).Value * 2)
            tX = Strings.Right(tX, Len(tX) - Len(tHex))
            dForm = Strings.Format(Val("&H" & tHex), "")
            dgvParameter.Rows(iParam).Cells(3).Value = dForm
            Ausserhalb = ((Val(dForm) < pMIN) Or (Val(dForm) > pMAX))

            If Ausserhalb = True Then
                ok = False
            End If
        Next
        If ok = False Then
            meldung = "The data stored in CPU are not completely correct. " & vbCrLf
            meldung = meldung & "You can go on, but be carefully and save new correct data!"
            MsgBox(meldung, MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub cmdTextClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTextClear.Click
        LcdClear()
    End Sub

    ''' <summary>
    ''' Drains the port on each timRec tick and passes each chunk to ShowLCD. timRec stays off while
    ''' chunks are drained and restarts afterwards; a closed port leaves it off.
    ''' </summary>
    Private Sub ReceiveLoop()
        Dim Puffer As String = ""

        If Comm1.IsOpen = False Then
            timRec.Enabled = False
            Exit Sub
        End If

        Try
            While Comm1.BytesToRead > 0
                timRec.Enabled = False
                Puffer = Comm1.ReadExisting
                ShowLCD(Puffer)
            End While
            timRec.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Example: a received 193 (bit 7 set) masked with 127 becomes 65, an A. Each character goes to
    ''' AddEscape after ESC, to DoBS after backspace, or to ChrSelect otherwise. Pending text is
    ''' flushed at the end of each chunk, so it shows without waiting for CR.
    ''' </summary>
    Private Sub ShowLCD(ByVal Data As String)
        Dim Lng As Integer
        Dim i As Integer
        Dim keycode As Integer
        Lng = Len(Data)
        For i = 1 To Lng
            keycode = 127 And Asc(Mid(Data, i, 1))   ' eliminate bit 7
            If mEscMerker Then
                AddEscape(keycode)
            Else
                If mBsMerker Then
                    DoBS(keycode)
                Else
                    ChrSelect(keycode)
                End If
            End If
        Next i
        If Len(mOutstr) > 0 Then WriteText()
    End Sub

    ''' <summary>
    ''' Handles the character after ESC. Y starts cursor addressing: the next two characters are
    ''' collected, and once Y, row and column are present, CursorPos moves the cursor. H clears the
    ''' screen and homes the cursor. mEscString is empty whenever the Select is reached, so every
    ''' other letter only ends the escape state.
    ''' </summary>
    Public Sub AddEscape(ByVal ch As Integer)
        Dim tKeyCode As String = Chr(ch)
        If Strings.Left(mEscString, 1) = "Y" Then
            mEscString = mEscString & tKeyCode
            If Len(mEscString) > 2 Then
                CursorPos(mEscString)
                mEscString = ""
                mEscMerker = False
            End If
            Exit Sub
        End If
        Select Case tKeyCode
            Case "Y"
                mEscString = "Y"
                Exit Sub
            Case "H"
                LcdClear()
            Case "K"
            Case "J"
            Case "m"
                Do
                Loop Until mEscString = ""
            Case "A", "B"
                mEscString = Mid(mEscString, 2)
            Case "C", "D"
                mEscString = Mid(mEscString, 2)
        End Select
        mEscMerker = False
        mEscString = ""
    End Sub

    ''' <summary>
    ''' Carries out one control or printable character; ch holds the masked code, 0 to 127. Codes
    ''' above 31, including 127, are queued in mOutstr, and other control codes without a case are
    ''' dropped.
    ''' </summary>
    Private Sub ChrSelect(ByVal ch As String)
        Select Case ch
            Case 8      '    Backspace
                mBsMerker = True
                ' Backspace moves the column left and arms DoBS.
                mSPos = mSPos - 1
                If mSPos < 0 Then mSPos = 0
            Case 10     '    LF
                mZPos = mZPos + 1
                ' LF rolls at row 24 and leaves the cursor at 23, so row 24 (LINECOUNT) is reached
                ' only through ESC Y; an LF there rolls and stays on row 24.
                If mZPos >= LINECOUNT Then LcdRoll()
            Case 12     '    clear Screen
                ' Form feed clears the screen and discards text not yet written.
                LcdClear()
                mOutstr = ""
            Case 13     '    CR
                ' CR writes the pending text and returns to column 0 on the same row; only LF
                ' changes the row.
                WriteText()
                mSPos = 0
            Case 27     '    Esc
                ' Pending text is written at the old position before the escape sequence can move
                ' the cursor.
                WriteText()
                mEscMerker = True
                mEscString = ""
            Case Else
                If ch > 31 Then mOutstr = mOutstr & Chr(ch)
        End Select
    End Sub

    ''' <summary>
    ''' ESC Y offsets row and column by 32, so a space means 0. Example: % (37) and * (42) put the
    ''' cursor on row 5, column 10. Rows are clamped to 0..LINECOUNT and columns to 0..79.
    ''' </summary>
    Private Sub CursorPos(ByVal mEscString As String)
        Dim ch As Integer

        ch = Asc(Mid(mEscString, 2, 1))
        mZPos = ch - 32
        If mZPos < 0 Then mZPos = 0
        If mZPos > LINECOUNT Then mZPos = LINECOUNT
        ch = Asc(Mid(mEscString, 3, 1))
        mSPos = ch - 32
        If mSPos < 0 Then mSPos = 0
        If mSPos > 79 Then mSPos = 79
    End Sub

    ''' <summary>
    ''' Called for each character after a backspace. Three spaces in a row blank the cell at the
    ''' cursor and the one to its left; any other character cancels this and goes to ChrSelect.
    ''' Example: with the cursor at column 9 after BS, three spaces blank columns 9 and 8 and leave
    ''' the cursor at 9. A cursor at column 0 is first raised to 1.
    ''' </summary>
    Private Sub DoBS(ByVal ch As Integer)
        If ch = 32 Then
            mBSString = mBSString & Chr(ch)
            If Len(mBSString) > 2 Then
                mLcdString(mZPos) = txtLCD.Items(mZPos)
                If mSPos = 0 Then mSPos = 1
                Mid(mLcdString(mZPos), mSPos + 1, 1) = " "
                If Len(mLcdString(mZPos)) <> 0 Then
                    Mid(mLcdString(mZPos), mSPos, 1) = " "
                End If
                txtLCD.Items(mZPos) = mLcdString(mZPos)
                mBSString = ""
                mBsMerker = False
            End If
        Else
            mBSString = ""
            mBsMerker = False
            ChrSelect(ch)
        End If
    End Sub

    ''' <summary>
    ''' Draws mOutstr into the current row at column mSPos, then advances mSPos by the full length
    ''' of the text. The Mid statement never lengthens a string, so text past column 79 of an
    ''' 80-character row is cut: at column 78, ABCD shows only AB yet moves mSPos to 82.
    ''' </summary>
    Public Sub WriteText()
        On Error Resume Next
        If mOutstr = "" Then Exit Sub
        mLcdString(mZPos) = txtLCD.Items(mZPos)
        Mid(mLcdString(mZPos), mSPos + 1) = mOutstr
        mSPos = mSPos + Len(mOutstr)

        txtLCD.Items(mZPos) = mLcdString(mZPos)
        mOutstr = ""
        txtLCD.Update()
    End Sub

    ''' <summary>
    ''' Sets all 25 rows to 80 spaces and homes the cursor; it does not reset the ESC or backspace
    ''' state.
    ''' </summary>
    Public Sub LcdClear()
        Dim Z As Integer
        txtLCD.BeginUpdate()

        For Z = 0 To LINECOUNT
            txtLCD.Items(Z) = Strings.Space(80)
        Next Z
        txtLCD.Text = ""
        txtLCD.EndUpdate()
        mZPos = 0
        mSPos = 0
    End Sub

    ''' <summary>
    ''' Scrolls every row up by one, blanks row 24 and moves the cursor up one row. Example: an LF
    ''' on row 23 makes 24, and the roll brings it back to 23.
    ''' </summary>
    Private Sub LcdRoll()
        Dim Z As Integer
        For Z = 1 To LINECOUNT
            txtLCD.Items(Z - 1) = txtLCD.Items(Z)
        Next Z
        txtLCD.Items(LINECOUNT) = Strings.Space(80)
        mZPos = mZPos - 1
    End Sub

    Private Sub LcdInit()
        LcdClear()

        mSPos = 0
        mZPos = 0
        mEscString = ""
        mEscMerker = False
        mOutstr = ""
    End Sub

    Private Sub timRec_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timRec.Tick
        If Comm1.IsOpen Then
            ReceiveLoop()
        End If
    End Sub

    ''' <summary>
    ''' Lists the serial ports, selects the first one and sets combo defaults: 19200 baud, 8 data
    ''' bits, and indexed choices for handshake, stop bits and parity. OpenComPort later uses only
    ''' the port and baud combos. Without any port, it reports this and leaves the combos unchanged.
    ''' </summary>
    Private Sub btnNewPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewPort.Click
        Dim PortName() As String
        Dim Meldung As String
        PortName = System.IO.Ports.SerialPort.GetPortNames
        picOpen.BackColor = Color.Gray
        If PortName.Length > 0 Then
            cboComPort.Text = PortName(0)
            sbrMeldung.Text = "Schnittstellen gefunden"
        Else
            Meldung = "NO COMPORT FOUND!"
            Meldung = Meldung & vbCrLf & "PLEASE INSTALL COM-PORT-HARDWARE"
            MsgBox(Meldung)
            sbrMeldung.Text = "NO COMPORT FOUND"
            Exit Sub
        End If
        cboComPort.Items.Clear()
        cboComPort.Items.AddRange(PortName)
        cboComPort.Text = PortName(0)
        cboBaudRate.Text = "19200"
        cboHandshake.SelectedIndex = 1
        cboDataBits.Text = "8"
        cboStopBits.SelectedIndex = 1
        cboParity.SelectedIndex = 0
        StatusRefresh()
    End Sub

    Private Sub btnComOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComOpen.Click
        OpenComPort()
        StatusRefresh()
    End Sub

    ''' <summary>
    ''' Closes the port first so new settings take effect. It then applies port and baud from the
    ''' combos, with fixed 8 data bits, no parity, one stop bit and XOnXOff. On success it locks the
    ''' port controls until CloseComPort runs; a failure, such as non-numeric baud text, shows the
    ''' error, turns the indicator red and leaves the controls enabled. Callers check IsOpen
    ''' afterwards.
    ''' </summary>
    Public Sub OpenComPort()
        Try
            If Comm1.IsOpen Then
                Comm1.Close()
            End If
            With Comm1
                .PortName = cboComPort.Text
                .BaudRate = CInt(cboBaudRate.Text)
                .Parity = System.IO.Ports.Parity.None
                .DataBits = 8
                .StopBits = System.IO.Ports.StopBits.One
                .Handshake = System.IO.Ports.Handshake.XOnXOff
            End With
            Comm1.Open()
        Catch ex As Exception
            MsgBox("Error Open: " & ex.Message, MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground, "WARNING")
            picOpen.BackColor = Color.Red
        End Try
        If Comm1.IsOpen Then
            picOpen.BackColor = Color.LightGreen
            Me.cboComPort.Enabled = False
            Me.cboBaudRate.Enabled = False
            Me.cboDataBits.Enabled = False
            Me.cboStopBits.Enabled = False
            Me.cboParity.Enabled = False
            Me.cboHandshake.Enabled = False
            btnComOpen.Enabled = False
            btnNewPort.Enabled = False
        End If
    End Sub

    Private Sub btnComClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComClose.Click
        CloseComPort()
        StatusRefresh()
    End Sub

    ''' <summary>
    ''' Unlocks the port controls and turns the indicator red, whether or not the port was open.
    ''' </summary>
    Public Sub CloseComPort()
        If Comm1.IsOpen Then
            Comm1.DiscardInBuffer()
            Comm1.Close()
        End If
        picOpen.BackColor = Color.Red
        Me.cboComPort.Enabled = True
        Me.cboBaudRate.Enabled = True
        Me.cboDataBits.Enabled = True
        Me.cboStopBits.Enabled = True
        Me.cboParity.Enabled = True
        Me.cboHandshake.Enabled = True
        btnComOpen.Enabled = True
        btnNewPort.Enabled = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        pnlFirmware.Left = 5000
        If TabControl1.TabIndex = 0 Then
            dgvParameter.Focus()
        End If

    End Sub

    Private Sub cmdDiagnose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagnose.Click
        Dim Puffer As String

        If cmdDiagnose.Text = "Monitor Start" Then
            If Comm1.IsOpen = False Then
                OpenComPort()
            End If
            If Comm1.IsOpen = False Then
                MsgBox("NO CONNECTION !", MsgBoxStyle.Critical)
                Exit Sub
            End If
            cmdDiagnose.Text = "Monitor Stop"
            Timer1.Enabled = False
            StatusRefresh()
            Try
                Timer1.Enabled = False
                Comm1.DiscardInBuffer()
                sbrMeldung.Text = "connecting ..."
                Comm1.Write("I")
                txtSerial.Text = txtSerial.Text & "I"
                System.Threading.Thread.Sleep(100)
                Puffer = Comm1.ReadTo("I")   ' waiting for answer
                txtSerial.Text = txtSerial.Text & Puffer
                Comm1.Write(Ack)
                System.Threading.Thread.Sleep(100)
                sbrMeldung.Text = "Monitor-mode on  "
                sbrMeldung.BackColor = Color.Coral
            Catch ex As Exception
                sbrMeldung.Text = "Terminal"
                MessageBox.Show(ex.Message)
                MessageBox.Show("Terminal with no monitoring")
            End Try
            Cursor.Current = Cursors.Default
            Timer1.Enabled = True
        Else
            ' Leaving monitor mode: five ESC, a 50 ms pause, then NAK, where the port is still open.
            If Comm1.IsOpen Then
                Comm1.Write(Chr(27))
                Comm1.Write(Chr(27))
                Comm1.Write(Chr(27))
                Comm1.Write(Chr(27))
                Comm1.Write(Chr(27))
                System.Threading.Thread.Sleep(50)
                Comm1.Write(Nak)
                txtSerial.Text = txtSerial.Text & "<esc><esc><esc><esc><esc><NAK>"
            End If
            cmdDiagnose.Text = "Monitor Start"
            sbrMeldung.Text = "Monitor-mode off"
            sbrMeldung.BackColor = Color.LightGray
            txtLCD.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Only warns while monitor mode is still on; it does not end it.
    ''' </summary>
    Private Sub tabTerminal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabTerminal.Leave
        If cmdDiagnose.Text = "Monitor Stop" Then
            MsgBox("Warning: Monitor mode is still active. ", MsgBoxStyle.OkOnly, "WARNING")
        End If
    End Sub

    ''' <summary>
    ''' Opens the port if needed and starts timRec polling, which runs until tabParam_Enter stops
    ''' it.
    ''' </summary>
    Private Sub tabTerminal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabTerminal.Enter
        Try
            If Comm1.IsOpen = False Then
                btnComOpen_Click(sender, e)
            End If
            StatusRefresh()
            timRec.Enabled = True
            sbrMeldung.Text = "Terminal"
        Catch ex As Exception
            MsgBox("Error Open: " & ex.Message, MsgBoxStyle.OkOnly)
            picOpen.BackColor = Color.Red
        End Try
    End Sub

    Private Sub dgvParameter_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvParameter.CellEndEdit
        ' Marks any finished cell edit as a change, even one that leaves the value as it was.
        mDataChgd = True
    End Sub

    Private Sub tabParam_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabParam.Enter
        StatusRefresh()
        timRec.Enabled = False
        sbrMeldung.Text = "Edit Parameter"
    End Sub

    Private Sub lblFirmNach_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFirmNach.TextChanged
        Dim FNiedrig As Integer
        Dim FHoch As Integer
        Dim Rest As String
        Dim Firm As String

        ' Example: lblFirmVor 1 and lblFirmNach 44 give firmware 300, shown as " 003.00", the form
        ' ZerlegSatz shows and ParamFileSave and DoSend read.
        FHoch = Val(lblFirmVor.Text) * 256
        FNiedrig = Val(lblFirmNach.Text)
        Firm = Strings.Format(FHoch + FNiedrig, "00000")
        Rest = Strings.Right(Firm, 2)
        lblFirm.Text = " " & Strings.Left(Firm, 3) & "." & Rest
    End Sub

    ''' <summary>
    ''' Prints a chosen .hpp file as plain text on the default printer, without a print dialog;
    ''' pd_PrintPage is called once per page and keeps reading through streamToPrint.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ofdParamFile.Title = "Open Parameter-File"
        ofdParamFile.Filter = "Parameter Files (*.hpp)|*.hpp"
        ofdParamFile.FileName = "*.hpp"
        If ofdParamFile.ShowDialog = Windows.Forms.DialogResult.OK Then

            streamToPrint = New System.IO.StreamReader(ofdParamFile.FileName)
            sbrMeldung.Text = "File printing:  "
            Try

                printFont = New Font("Arial", 11)
                Dim pd As New System.Drawing.Printing.PrintDocument()
                AddHandler pd.PrintPage, AddressOf pd_PrintPage
                pd.Print()
            Finally
                streamToPrint.Close()
            End Try
        End If
        sbrMeldung.Text = " "
    End Sub

    Private Sub pd_PrintPage(ByVal sender As System.Object, _
         ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        ' Example: a margin height of 900 and a line height of 18 give 50 lines per page; the loop
        ' stops early when the file ends.
        Dim linesPerPage As Single = 66
        Dim yPos As Single = 0
        Dim i As Integer = 0
        Dim leftMargin As Single = ev.MarginBounds.Left
        Dim topMargin As Single = ev.MarginBounds.Top
        Dim line As String = Nothing

        ' Calculate the number of lines per page.
        linesPerPage = ev.MarginBounds.Height / _
           printFont.GetHeight(ev.Graphics)

        ' Print each line of the file.
        Do While i < linesPerPage
            line = streamToPrint.ReadLine()
            If line Is Nothing Then
                Exit Do
            End If
            yPos = topMargin + (i * printFont.GetHeight(ev.Graphics))
            ev.Graphics.DrawString(line, printFont, System.Drawing.Brushes.Black, leftMargin, yPos, New System.Drawing.StringFormat())
            i += 1
        Loop

        ' If more lines exist, print another page.
        If Not (line Is Nothing) Then
            ' Another page is requested whenever the last line read was not the end of the file;
            ' the next call continues from the same reader.
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Process.Start receives a path relative to the current working directory; if the file cannot
    ''' be opened, the exception message is shown.
    ''' </summary>
    Private Sub btnErrorList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnErrorList.Click
        Dim myDocument As String
        myDocument = "LLCERROR.html"
        Try
            Process.Start(myDocument)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManual.Click
        Dim myDocument As String
        myDocument = "index.html"
        Try
            Process.Start(myDocument)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the serial log short: past 6000 characters, only the last 5000 remain. The assignment
    ''' raises TextChanged again, but 5000 is under the limit, so it stops there.
    ''' </summary>
    Private Sub txtSerial_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerial.TextChanged
        If Len(txtSerial.Text) > 6000 Then
            txtSerial.Text = Strings.Right(txtSerial.Text, 5000)
        End If
    End Sub

    Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click
        Dim mPath = System.IO.Directory.GetCurrentDirectory()
        Dim ans As String
        ' A disabled btnLog is the logging-on flag LogFileWrite tests; Cancel enables it again.
        btnLog.Enabled = False
        ans = MsgBox("Logging file *.log in directory:" & vbCr & mPath, MsgBoxStyle.OkCancel)
        If ans = vbCancel Then
            btnLog.Enabled = True
            Exit Sub
        End If
        MsgBox("Finishing program closes logfile.")
        LogFileOpen()
    End Sub

    Private Sub LogFileOpen()
        ' Names the log after the current year, month, day, 12-hour hour and minute; the file is
        ' created in the current directory shown by btnLog_Click.
        Dim file1 As String = Strings.Format(Now, "yyyy_MM_dd_hh_mm") & ".LOG"
        mLogFileNr = FreeFile()
        FileOpen(mLogFileNr, file1, OpenMode.Output)
    End Sub

    ''' <summary>
    ''' Appends to the log only while logging is on (btnLog disabled) and TXD is not empty. The
    ''' local mOutstr hides the screen field of the same name, so logging never touches pending
    ''' screen text. Text over 200 characters is broken only once: 450 characters print as 200, then
    ''' LF and CR, then the remaining 250 unbroken.
    ''' </summary>
    Public Sub LogFileWrite(TXD As String)
        Const mMaxZeichen As Integer = 200
        Dim mOutstr As String
        If TXD = "" Then Exit Sub
        If btnLog.Enabled = True Then Exit Sub
        If Len(TXD) > mMaxZeichen Then ' <--- spliting of lines for better viewing
            mOutstr = Strings.Left(TXD, mMaxZeichen)
            TXD = Strings.Right(TXD, Len(TXD) - Len(mOutstr))
            mOutstr = mOutstr & vbLf & vbCr
            Print(mLogFileNr, mOutstr)
            Print(mLogFileNr, TXD)
        Else
            Print(mLogFileNr, TXD)
        End If
    End Sub

    ''' <summary>
    ''' Shows the firmware panel at 165, left of the 195 used after loading or reading; btnOK hides
    ''' it again.
    ''' </summary>
    Private Sub btnFirmware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirmware.Click
        pnlFirmware.Left = 165
        btnOK.Focus()
    End Sub
End Class
