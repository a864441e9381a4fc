Imports System.Configuration
Imports System.Management
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Threading
Imports System.Net.NetworkInformation

''' <summary>
''' Wraps the settings row in tblGlobalUtility, the role table and the transaction and audit tables
''' behind short calls, each of which opens and closes its own SqlConnection from the ConnStr app
''' setting. Most Check* methods share one path: they read two columns, pass them to the
''' two-argument DecryptString, and then test a bit of a number taken from the end of the decoded
''' "#"-list.
''' </summary>
Public Class Utility

    ''' <summary>
    ''' Passed as the key to Encrypt and Decrypt, which take only its first 8 characters, so
    ''' characters after the eighth have no effect.
    ''' </summary>
    Protected key As String = "CHANGEME" 'Encrypt and Decrypt Key

    ''' <summary>
    ''' The first bit group is tested against the number three places from the end of the decoded
    ''' list (CheckVisitor, CheckAlarm, CheckLift, CheckVideo, CheckMyCard). Each value is a single
    ''' bit; 8 is not used in either group.
    ''' </summary>
    Private Const VISITOR_MODULE As Integer = 1
    Private Const ALARM_MODULE As Integer = 2
    Private Const LIFT_MODULE As Integer = 4
    Private Const VIDEO_MODULE As Integer = 16
    Private Const MYKAD_MODULE As Integer = 32
    Private Const Time_MODULE As Integer = 64

    ''' <summary>
    ''' The second bit group is tested against the number two places from the end of the decoded
    ''' list (CheckCarPark through CheckPTZ). It reuses the same bit values as the first group, so a
    ''' value means nothing without knowing which list slot it is checked against.
    ''' </summary>
    Private Const CARPARK_MODULE As Integer = 1
    Private Const LCD_MODULE As Integer = 2
    Private Const GLOBALANTI_MODULE As Integer = 4
    Private Const TIMEATT_MODULE As Integer = 16
    Private Const FIREALARM_MODULE As Integer = 32
    Private Const SIREN_MODULE As Integer = 64
    Private Const PTZ_MODULE As Integer = 128

    ''' <summary>
    ''' When True, most Check* methods return True, and CheckQtyController returns 200, whatever the
    ''' database holds.
    ''' </summary>
    Private Const TEST_MODULE As Boolean = False   '// for testing only

    Private Const PTITLE As String = "FALCO WEB"

    Private Const TWO_CONTROLLERS As String = "2"
    Private Const TWENTY_FIVE_CONTROLLERS As String = "25"
    ''' <summary>
    ''' Returned by CheckQtyController when tblGlobalUtility has no row or the lookup throws.
    ''' </summary>
    Private Const DEFAULT_CONTROLLER As Integer = 10

#Region " Utility "

    Function GetProductTitle() As String
        Return PTITLE
    End Function

    ''' <summary>
    ''' Returns True only when the decoded list matches the fixed tag and bit 0 (VISITOR_MODULE) of
    ''' the number three places from its end is set. A missing row, a tag mismatch or any exception
    ''' gives False, unless TEST_MODULE is on.
    ''' </summary>
    Function CheckVisitor() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        ' A new connection is made on each call, and the Finally block closes it on every path,
        ' including the early Returns.
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            ' No WHERE clause is used, so only the first row the reader returns is used.
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            ' Preset to False because the later branch assigns a result only when the tag matches,
            ' so a mismatch falls through with this value.
            CheckVisitor = False
            If SysInfoReader.Read() Then
                ' Column 12 is the key and column 13 the hyphen-separated ciphertext. A NULL
                ' column becomes "" through ToString, and DecryptString then returns Nothing,
                ' which splits into a single empty element.
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                ' The decoded text starts with "#", so mm(0) is empty and the numbers start at
                ' mm(1).
                mm = Split(strX, "#")
                ' Split gives seven elements with an empty element 0, which is why the compare
                ' loop runs from 1 to 6.
                xx = Split("#141#143#246#250#137#190", "#")
                ' If mm has fewer than seven elements, mm(str) throws, and the Catch returns
                ' False. Any elements after the sixth are not compared here; only the tail slots
                ' are read below.
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str
                ' lret stays False only if all six leading numbers matched the tag exactly as
                ' text.
                If lret = False Then
                    i = UBound(mm)
                    ' A non-numeric slot makes CInt throw, which is caught as False. An ilm of
                    ' Integer.MaxValue makes ilm + 1 overflow, which is also caught.
                    ilm = CInt(mm(i - 3))
                    ' Adding 1 flips only bit 0 when that bit is clear, so the Xor is exactly 1.
                    ' When bit 0 is set, the carry runs on and the Xor is larger. For example, ilm
                    ' = 4 gives 5 Xor 4 = 1 (False), and ilm = 5 gives 6 Xor 5 = 3 (True).
                    idxOdd = CInt(ilm + 1) Xor CInt(ilm)
                    If idxOdd = 1 Then
                        CheckVisitor = False
                    Else
                        CheckVisitor = True
                    End If
                End If
            Else
                CheckVisitor = False
            End If
            ' The reader is closed here only on the normal path; on an exception, the connection
            ' close in Finally is what ends it.
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckVisitor
        Catch ex As Exception
            ' In the exception path, TEST_MODULE decides the result, so with the flag off every
            ' failure reads as the module being absent.
            Return IIf(TEST_MODULE, True, False)
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same path as CheckVisitor, but tests bit 1 (ALARM_MODULE, value 2) of the number three
    ''' places from the end.
    ''' </summary>
    Function CheckAlarm() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckAlarm = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str
                If lret = False Then
                    i = UBound(mm)
                    ilm = CInt(mm(i - 3))
                    ' For example, ilm = 5 (binary 101) gives 7 Xor 5 = 2, so the result is False.
                    ' ilm = 6 (binary 110) gives 8 Xor 6 = 14, so the result is True.
                    idxOdd = CInt(ilm + 2) Xor CInt(ilm)
                    If idxOdd = 2 Then
                        CheckAlarm = False
                    Else
                        CheckAlarm = True
                    End If
                End If
            Else
                CheckAlarm = False
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckAlarm
        Catch ex As Exception
            Return IIf(TEST_MODULE, True, False)
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same path as CheckVisitor, but tests bit 2 (LIFT_MODULE, value 4) of the number three places
    ''' from the end.
    ''' </summary>
    Function CheckLift() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckLift = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str
                If lret = False Then
                    i = UBound(mm)
                    ilm = CInt(mm(i - 3))
                    ' For example, ilm = 3 gives 7 Xor 3 = 4 (False), and ilm = 4 gives 8 Xor 4 =
                    ' 12 (True).
                    idxOdd = CInt(ilm + 4) Xor CInt(ilm)
                    If idxOdd = 4 Then
                        CheckLift = False
                    Else
                        CheckLift = True
                    End If
                End If
            Else
                CheckLift = False
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckLift
        Catch ex As Exception
            Return IIf(TEST_MODULE, True, False)
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same path as CheckVisitor, but tests bit 4 (VIDEO_MODULE, value 16) of the number three
    ''' places from the end.
    ''' </summary>
    Function CheckVideo() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckVideo = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str

                If lret = False Then
                    i = UBound(mm)
                    ilm = CInt(mm(i - 3))
                    ' For example, ilm = 16 gives 32 Xor 16 = 48, which is not 16, so the result
                    ' is True. ilm = 15 gives 31 Xor 15 = 16, so the result is False.
                    idxOdd = CInt(ilm + 16) Xor CInt(ilm)
                    If idxOdd = 16 Then
                        CheckVideo = False
                    Else
                        CheckVideo = True
                    End If
                End If
            Else
                CheckVideo = False
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckVideo
        Catch ex As Exception
            Return IIf(TEST_MODULE, True, False)
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same path as CheckVisitor, but tests bit 5 (MYKAD_MODULE, value 32) of the number three
    ''' places from the end.
    ''' </summary>
    Function CheckMyCard() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckMyCard = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str

                If lret = False Then
                    i = UBound(mm)
                    ilm = CInt(mm(i - 3))
                    ' For example, ilm = 32 gives 64 Xor 32 = 96 (True), and ilm = 1 gives 33 Xor
                    ' 1 = 32 (False).
                    idxOdd = CInt(ilm + 32) Xor CInt(ilm)
                    If idxOdd = 32 Then
                        CheckMyCard = False
                    Else
                        CheckMyCard = True
                    End If
                End If
            Else
                CheckMyCard = False
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckMyCard
        Catch ex As Exception
            Return IIf(TEST_MODULE, True, False)
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Reads the number two places from the end instead of three, and tests bit 0 (CARPARK_MODULE).
    ''' In all other ways it follows CheckVisitor.
    ''' </summary>
    Function CheckCarPark() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckCarPark = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str

                If lret = False Then
                    i = UBound(mm)
                    ' This slot is one place closer to the end than the slot used by CheckVisitor
                    ' through CheckMyCard.
                    ilm = CInt(mm(i - 2))
                    idxOdd = CInt(ilm + 1) Xor CInt(ilm)
                    If idxOdd = 1 Then
                        CheckCarPark = False
                    Else
                        CheckCarPark = True
                    End If
                End If
            Else
                CheckCarPark = False
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckCarPark
        Catch ex As Exception
            Return IIf(TEST_MODULE, True, False)
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Tests bit 1 (LCD_MODULE, value 2) of the number two places from the end, using the
    ''' CheckCarPark path.
    ''' </summary>
    Function CheckLCD() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckLCD = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str

                If lret = False Then
                    i = UBound(mm)
                    ilm = CInt(mm(i - 2))
                    ' For example, ilm = 2 gives 4 Xor 2 = 6 (True), and ilm = 1 gives 3 Xor 1 = 2
                    ' (False).
                    idxOdd = CInt(ilm + 2) Xor CInt(ilm)
                    If idxOdd = 2 Then
                        CheckLCD = False
                    Else
                        CheckLCD = True
                    End If
                End If
            Else
                CheckLCD = False
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckLCD
        Catch ex As Exception
            Return IIf(TEST_MODULE, True, False)
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Tests bit 2 (GLOBALANTI_MODULE, value 4) of the number two places from the end, using the
    ''' CheckCarPark path.
    ''' </summary>
    Function CheckGlobal() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckGlobal = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str

                If lret = False Then
                    i = UBound(mm)
                    ilm = CInt(mm(i - 2))
                    idxOdd = CInt(ilm + 4) Xor CInt(ilm)
                    If idxOdd = 4 Then
                        CheckGlobal = False
                    Else
                        CheckGlobal = True
                    End If
                End If
            Else
                CheckGlobal = False
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckGlobal
        Catch ex As Exception
            Return IIf(TEST_MODULE, True, False)
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Tests bit 4 (TIMEATT_MODULE, value 16) of the number two places from the end. Unlike its
    ''' siblings, the normal path has no TEST_MODULE override; only the Catch consults the flag.
    ''' </summary>
    Function CheckTime() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckTime = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str

                If lret = False Then
                    i = UBound(mm)
                    ilm = CInt(mm(i - 2))
                    ' For example, ilm = 17 gives 33 Xor 17 = 48 (True), and ilm = 1 gives 17 Xor
                    ' 1 = 16 (False).
                    idxOdd = CInt(ilm + 16) Xor CInt(ilm)
                    If idxOdd = 16 Then
                        CheckTime = False
                    Else
                        CheckTime = True
                    End If
                End If
            Else
                CheckTime = False
            End If
            SysInfoReader.Close()

Exit_Invalid:

            Return CheckTime
        Catch ex As Exception
            Return IIf(TEST_MODULE, True, False)
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Tests bit 5 (FIREALARM_MODULE, value 32) of the number two places from the end, using the
    ''' CheckCarPark path.
    ''' </summary>
    Function CheckFireAlarm() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckFireAlarm = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str

                If lret = False Then
                    i = UBound(mm)
                    ilm = CInt(mm(i - 2))
                    idxOdd = CInt(ilm + 32) Xor CInt(ilm)
                    If idxOdd = 32 Then
                        CheckFireAlarm = False
                    Else
                        CheckFireAlarm = True
                    End If
                End If
            Else
                CheckFireAlarm = False
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckFireAlarm
        Catch ex As Exception
            Return IIf(TEST_MODULE, True, False)
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Tests bit 6 (SIREN_MODULE, value 64) of the number two places from the end. Its Catch
    ''' returns False even when TEST_MODULE is on.
    ''' </summary>
    Public Function CheckSiren() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckSiren = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str

                If lret = False Then
                    i = UBound(mm)
                    ilm = CInt(mm(i - 2))
                    ' For example, ilm = 64 gives 128 Xor 64 = 192 (True), and ilm = 63 gives 127
                    ' Xor 63 = 64 (False).
                    idxOdd = CInt(ilm + 64) Xor CInt(ilm)
                    If idxOdd = 64 Then
                        CheckSiren = False
                    Else
                        CheckSiren = True
                    End If
                End If
            Else
                CheckSiren = False
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckSiren
        Catch ex As Exception
            Return False
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Tests bit 7 (PTZ_MODULE, value 128) of the number two places from the end, using the
    ''' constant rather than a literal. Like CheckSiren, its Catch returns False whatever
    ''' TEST_MODULE says.
    ''' </summary>
    Public Function CheckPTZ() As Boolean
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer
        Dim idxOdd As Integer
        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader
            CheckPTZ = False
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str

                If lret = False Then
                    i = UBound(mm)
                    ilm = CInt(mm(i - 2))
                    idxOdd = CInt(ilm + PTZ_MODULE) Xor CInt(ilm)
                    If idxOdd = PTZ_MODULE Then
                        CheckPTZ = False
                    Else
                        CheckPTZ = True
                    End If
                End If
            Else
                CheckPTZ = False
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return True
            End If

            Return CheckPTZ
        Catch ex As Exception
            Return False
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Builds a controller count by joining the last two numbers of the decoded list as decimal
    ''' text. It returns 0 on a tag mismatch, DEFAULT_CONTROLLER when there is no row or the lookup
    ''' throws, and 200 under TEST_MODULE.
    ''' </summary>
    Public Function CheckQtyController() As Integer
        Dim strX As String
        Dim sak As String
        Dim mm() As String
        Dim xx() As String
        Dim lret As Boolean
        Dim str As Integer
        Dim i As Integer
        Dim em() As String
        Dim ilm As Integer

        Dim SysInfoConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            SysInfoConn.Open()
            Dim SysInfoSql As String
            Dim SysInfoCmd As SqlCommand
            Dim SysInfoReader As SqlDataReader
            SysInfoSql = "Select tblGlobalUtility_12,tblGlobalUtility_13 from tblGlobalUtility"
            SysInfoCmd = New SqlCommand(SysInfoSql, SysInfoConn)
            SysInfoReader = SysInfoCmd.ExecuteReader

            Dim xQtyCtrl As String
            Dim mStr() As String
            Dim mrStr As String
            Dim crStr As String
            Dim vStr As String
            Dim xv As Integer
            Dim mTemp As String
            Dim cTemp As String

            ' This 0 is what a tag mismatch returns, because only the matching branch overwrites
            ' it.
            CheckQtyController = 0
            If SysInfoReader.Read() Then
                strX = DecryptString(CStr(SysInfoReader.Item(0).ToString), CStr(SysInfoReader.Item(1).ToString))
                mm = Split(strX, "#")
                xx = Split("#141#143#246#250#137#190", "#")
                For str = 1 To UBound(xx)
                    If xx(str) <> mm(str) Then
                        lret = True
                    End If
                Next str

                If lret = False Then
                    i = UBound(mm)
                    ' The second-to-last slot supplies the leading digits and the last slot
                    ' supplies the trailing digits.
                    mrStr = mm(i - 1)
                    crStr = mm(i)
                    vStr = ""
                    xQtyCtrl = ""
                    cTemp = ""
                    ' Only the rightmost two characters of the leading slot are kept, so "123"
                    ' contributes "23".
                    xQtyCtrl = Microsoft.VisualBasic.Right(mrStr, 2)
                    cTemp = Microsoft.VisualBasic.Right(crStr, 2)
                    ' The string is compared numerically with 0 through implicit conversion. When
                    ' the leading part is non-zero, the trailing part is padded to two digits: "2"
                    ' and "7" give "207", so the result is 207.
                    If xQtyCtrl > 0 Then
                        cTemp = Format(Val(crStr), "00")
                    End If
                    ' When the leading part is "0", the trailing text is used as it stands: "0"
                    ' and "5" give "05", so the result is 5. A non-numeric result makes CInt
                    ' throw, which returns DEFAULT_CONTROLLER.
                    xv = CInt(xQtyCtrl & cTemp)
                    CheckQtyController = xv
                End If
            Else
                CheckQtyController = DEFAULT_CONTROLLER
            End If
            SysInfoReader.Close()

Exit_Invalid:
            If TEST_MODULE Then
                Return 200
            End If

            Return CheckQtyController
        Catch ex As Exception
            Return DEFAULT_CONTROLLER
        Finally
            SysInfoConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Decodes a hyphen-separated list of decimal numbers into "#n#n..." text, XORing each byte
    ''' with one digit of akey and with the digit sum of akey. If either input is empty, the result
    ''' is Nothing. Any exception, such as a non-digit in akey or a digit sum over 255 overflowing
    ''' the Byte, gives "".
    ''' </summary>
    Private Function DecryptString(akey As String, avalue As String) As String
        Try

            Dim RegOutString As String
            Dim str1, str2, strFinal As String
            Dim i, iTemp, p As Integer
            Dim cx As Byte
            Dim ip As Integer
            RegOutString = ""
            str1 = ""
            str2 = ""
            ip = 1
            If akey <> "" And avalue <> "" Then
                cx = 0
                ' Hyphens in the key are dropped, so only its digits are used, both for cx and for
                ' the per-byte digits read later.
                akey = Replace(akey, "-", "")
                For i = 1 To Len(akey)
                    ' cx is a Byte, so the digit sum must stay at or below 255, or the addition
                    ' throws.
                    cx = cx + CInt(Mid(akey, i, 1))
                Next i
                ' A trailing hyphen ends the last segment, so every number, including the last
                ' one, is found by the same PosEX search.
                avalue = avalue & "-"

                p = 1
                Do
                    ' iTemp starts at 0, so the first search begins at position 1. PosEX returns
                    ' -1 rather than 0 when no hyphen is left, and that ends the loop.
                    iTemp = PosEX("-", avalue, iTemp + 1)
                    If iTemp > 0 Then
                        str1 = CopyString(avalue, ip, iTemp - ip)
                        ' Each segment is parsed as a Long, with a non-numeric segment becoming 0,
                        ' and then rewritten in hexadecimal. For example, "4660" becomes "1234".
                        str2 = Hex(StrToIntDef(str1, 0))
                        ' For an even number of hex digits, this is one pass per two-digit pair:
                        ' "1234" gives two passes, for "12" and "34".
                        For i = 1 To Len(str2) / 2 - Len(str2) Mod 2
                            ' p advances across all segments, so akey needs at least one digit per
                            ' output byte; otherwise Mid returns "", CByte throws, and the result
                            ' is "". With akey "12" (cx = 3), the pair "12" (18) becomes 18 Xor 1
                            ' Xor 3 = 16, and the pair "34" (52) becomes 52 Xor 2 Xor 3 = 53,
                            ' giving "#16#53".
                            strFinal = "#" & (CLng(HexToDecimal(CopyString(str2, i * 2 - 1, 2))) Xor CByte(Mid(akey, p, 1)) Xor cx)
                            RegOutString = RegOutString & strFinal
                            p = p + 1
                        Next i
                        ' The next segment starts just after the hyphen that ended this one.
                        ip = iTemp + 1
                    End If
                Loop While iTemp > 0
                DecryptString = RegOutString
            End If
        Catch exception As Exception
            DecryptString = ""
        End Try
    End Function
    ''' <summary>
    ''' Converts hexadecimal text to its value by summing each digit times 16 to the power of its
    ''' position from the right. For example, "3A" gives 10 + 3*16 = 58. Characters that are not hex
    ''' digits add 0, and an empty string gives 0.
    ''' </summary>
    Private Function HexToDecimal(STR As String) As Double
        Try

            Dim strH As String
            Dim strL As String
            Dim Tb(), Ts As Double
            Dim i As Integer
            Dim n As Integer
            strH = ""
            strL = ""
            ' Tb has one slot per character; for an empty string, the bounds 0 To -1 make an empty
            ' array, so the sum below stays 0.
            ReDim Tb(0 To Len(STR) - 1)
            n = 0
            ' The loop walks from the last character, so n is the power of 16 for that digit.
            For i = Len(STR) To 1 Step -1
                strL = UCase(Mid(STR, i, 1))
                Select Case strL
                    Case "0"
                        Tb(n) = 0
                    Case "1"
                        Tb(n) = 1 * 16 ^ n
                    Case "2"
                        Tb(n) = 2 * 16 ^ n
                    Case "3"
                        Tb(n) = 3 * 16 ^ n
                    Case "4"
                        Tb(n) = 4 * 16 ^ n
                    Case "5"
                        Tb(n) = 5 * 16 ^ n
                    Case "6"
                        Tb(n) = 6 * 16 ^ n
                    Case "7"
                        Tb(n) = 7 * 16 ^ n
                    Case "8"
                        Tb(n) = 8 * 16 ^ n
                    Case "9"
                        Tb(n) = 9 * 16 ^ n
                    Case "A"
                        Tb(n) = 10 * 16 ^ n
                    Case "B"
                        Tb(n) = 11 * 16 ^ n
                    Case "C"
                        Tb(n) = 12 * 16 ^ n
                    Case "D"
                        Tb(n) = 13 * 16 ^ n
                    Case "E"
                        Tb(n) = 14 * 16 ^ n
                    Case "F"
                        Tb(n) = 15 * 16 ^ n
                End Select
                n = n + 1
            Next i
            For i = 0 To UBound(Tb)
                Ts = Ts + Tb(i)
            Next i
            HexToDecimal = Ts
        Catch exception As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns the 1-based position of the first character equal to a, searching from position
    ''' onward, or -1 when none is found. For example, searching "12-34-" for "-" from position 4
    ''' gives 6.
    ''' </summary>
    Private Function PosEX(a As String, value As String, position As Integer) As Integer
        Try
            Dim i As Integer
            Dim f As Boolean
            PosEX = 0
            ' If position is past the end of value, the loop does not run, and the result is -1.
            For i = position To Len(value)
                If Mid(value, i, 1) = a Then
                    PosEX = i
                    f = True
                    Exit For
                End If
            Next
            If (f = False) Then
                PosEX = -1
            End If
        Catch exception As Exception
            PosEX = -1
        End Try
    End Function
    ''' <summary>
    ''' The third argument is passed to Mid as a length, not an end position, so CopyString("12-34",
    ''' 4, 2) returns "34".
    ''' </summary>
    Private Function CopyString(Source As String, StartChar As Integer, EndChar As Integer) As String
        Try
            Dim p As String
            p = ""
            p = Mid(Source, StartChar, EndChar)
            CopyString = p
        Catch exception As Exception
            CopyString = ""
        End Try
    End Function
    ''' <summary>
    ''' Returns STR converted with CLng, or the fallback i when the conversion throws. For example,
    ''' "abc" with fallback 0 gives 0.
    ''' </summary>
    Private Function StrToIntDef(STR As String, i As Integer) As Long
        Try

            StrToIntDef = CLng(STR)
        Catch exception As Exception
            StrToIntDef = i
        End Try
    End Function

    ''' <summary>
    ''' Queries WMI for Win32_Processor and returns the ProcessorID of the last processor the query
    ''' yields, so on a machine with several processors, only the last one counts.
    ''' </summary>
    Function GetCPUID() As String
        Dim cpuID As String = ""
        Dim mgSearcher As New ManagementObjectSearcher("Select * From Win32_Processor")
        Dim managementObjCol As ManagementObjectCollection = mgSearcher.Get()

        Dim mgObj As ManagementObject
        For Each mgObj In managementObjCol
            cpuID = mgObj.Item("ProcessorID")
        Next

        mgSearcher.Dispose()
        mgSearcher = Nothing

        mgObj.Dispose()
        mgObj = Nothing
        Return cpuID
    End Function

    ''' <summary>
    ''' Returns the last 8 characters of the Base64 DES encryption of id, in upper case. Because the
    ''' key and IV are fixed, the same id always yields the same code.
    ''' </summary>
    Function GetEncrypCode(id As String) As String
        Dim xRet As String = UCase(Microsoft.VisualBasic.Right(encryptString(id), 8))
        Return xRet
    End Function

    ''' <summary>
    ''' Public wrapper that encrypts with the class key field; the matching one-argument
    ''' DecryptString reverses it.
    ''' </summary>
    Function encryptString(strtext As String) As String
        Dim strValue As String
        strValue = Encrypt(strtext, key)
        Return strValue
    End Function

    ''' <summary>
    ''' This overload takes one argument and uses the class key with DES. It is distinct from the
    ''' private two-argument DecryptString that the Check* methods call.
    ''' </summary>
    Function DecryptString(strtext As String) As String
        Dim strValue As String
        strValue = Decrypt(strtext, key)
        Return strValue
    End Function

    ''' <summary>
    ''' DES-encrypts the UTF-8 bytes of strText and returns Base64 text. On any exception, such as a
    ''' key that is not 8 bytes, the exception's message is returned in place of ciphertext.
    ''' </summary>
    Private Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        Dim byKey As Byte() = {}
        ' A fixed IV makes encryption deterministic; Decrypt must use the same bytes to recover
        ' the text.
        Dim IV As Byte() = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

        Try
            ' DES needs exactly 8 key bytes, so the first 8 characters must encode to 8 UTF-8
            ' bytes, or CreateEncryptor throws.
            byKey = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(strEncrKey, 8))
            Dim des As New DESCryptoServiceProvider()
            Dim inputByteArray As Byte() = Encoding.UTF8.GetBytes(strText)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateEncryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            ' FlushFinalBlock writes the padded last block, and without it ms would lack the final
            ' bytes.
            cs.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray())
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Reverses Encrypt: it Base64-decodes strText, DES-decrypts it with the same key rule and IV,
    ''' and reads the result as UTF-8. Invalid Base64, a wrong key or bad padding returns the
    ''' exception message instead.
    ''' </summary>
    Private Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim byKey As Byte() = {}
        Dim IV As Byte() = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim inputByteArray As Byte() = New Byte(strText.Length) {}

        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(sDecrKey, 8))
            Dim des As New DESCryptoServiceProvider()
            ' The array allocated above is replaced here by the decoded bytes.
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
            Return encoding.GetString(ms.ToArray())
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Returns the two-digit number held in characters 9 and 10 of tblGlobalUtility_14. It returns
    ''' 0 when there is no row, either column is empty or NULL, column 14 is shorter than 14
    ''' characters, or anything throws.
    ''' </summary>
    Public Function CheckQtyFingerPrint() As Integer
        Dim xRet As Integer = 0
        Dim xRecord As Boolean = True
        Dim i As Integer

        Dim xConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim rQty As Integer = 0
        Try

            xConn.Open()
            Dim xSQL As String
            Dim xCmd As SqlCommand
            Dim xRdr As SqlDataReader
            xSQL = "Select tblGlobalUtility_11,tblGlobalUtility_14 from tblGlobalUtility"
            xCmd = New SqlCommand(xSQL, xConn)
            xRdr = xCmd.ExecuteReader
            i = 0
            If xRdr.Read() Then
                ' Column 11 is checked only for being non-empty; its content is not otherwise
                ' used.
                If xRdr("tblGlobalUtility_11").ToString = "" Then
                    If xRecord = True Then
                        xRecord = False
                    End If
                End If
                If xRdr("tblGlobalUtility_14").ToString = "" Then
                    If xRecord = True Then
                        xRecord = False
                    End If
                End If
                ' The 14-character minimum guarantees that Substring(8, 2) below is in range.
                If xRdr("tblGlobalUtility_14").ToString.Length < 14 Then
                    If xRecord = True Then
                        xRecord = False
                    End If
                End If

                If xRecord = False Then
                    rQty = 0
                Else
                    Try
                        Dim _sak As String = xRdr("tblGlobalUtility_14").ToString
                        ' Val reads leading digits only, so "ABCDEFGH07XYZW" gives 7, and "XY" at
                        ' that position gives 0.
                        rQty = Val(_sak.Substring(8, 2))
                    Catch ex As Exception
                        rQty = 0
                    End Try
                End If
            End If

            xRdr.Close()

            Return rQty
        Catch ex As Exception
            Return 0
        Finally
            xConn.Close()
        End Try


    End Function
    ''' <summary>
    ''' Returns Table39_35 from the first row of Table39, or "ZK" when the table has no rows. It has
    ''' no Try, so any database error reaches the caller.
    ''' </summary>
    Function CheckFingerPrint() As String
        Dim xConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        xConn.Open()
        Dim xSQL, xFinger As String
        Dim xCmd As SqlCommand
        Dim xRdr As SqlDataReader

        xSQL = "Select Table39_35 from Table39"
        xCmd = New SqlCommand(xSQL, xConn)
        xRdr = xCmd.ExecuteReader
        xFinger = "ZK"
        If xRdr.Read() Then
            xFinger = xRdr(0).ToString()
        End If
        xRdr.Close()
        xConn.Close()

        Return xFinger

    End Function
    ''' <summary>
    ''' Looks up the Table14_04 flag for a role, module and function, and then forces True for the
    ''' "Enterprise System Admin" role. Nothing arguments are sent as "".
    ''' </summary>
    Function CheckAccess(aRole As String, aModule As String, aFunction As String) As Boolean
        Dim xConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        xConn.Open()
        Dim xSQL As String
        Dim xCmd As SqlCommand
        Dim xRdr As SqlDataReader
        Dim xRet As Boolean

        Try
        xSQL = "Select Table14_04 from Table14 Where Table14_01=@Role AND Table14_02=@Module AND Table14_03=@Function"
        xCmd = New SqlCommand(xSQL, xConn)
        xCmd.Parameters.AddWithValue("@Role", If(aRole, ""))
        xCmd.Parameters.AddWithValue("@Module", If(aModule, ""))
        xCmd.Parameters.AddWithValue("@Function", If(aFunction, ""))
        xRdr = xCmd.ExecuteReader
        xRet = False
        If xRdr.Read() Then
            ' The text is converted implicitly to Boolean, so values such as "True" or "1" become
            ' True, while text that cannot convert throws. Because there is no Catch, the
            ' exception then reaches the caller after Finally runs.
            xRet = xRdr(0).ToString()
        Else
            xRet = False
        End If
        Finally
            If xRdr IsNot Nothing Then
                xRdr.Close()
            End If
            xConn.Close()
        End Try

        ' The override runs only after the lookup succeeds, so a database error still throws for
        ' this role.
        If aRole = "Enterprise System Admin" Then
            xRet = True
        End If

        Return xRet

    End Function

    ''' <summary>
    ''' Sets tblGlobalUtility_15 to '1' in every row, and then blocks the calling thread for 3.5
    ''' seconds before returning.
    ''' </summary>
    Sub UseSDK()
        Dim xSQL As String
        Dim xCmd As SqlCommand
        Dim xConns As SqlConnection

        xSQL = "UPDATE tblGlobalUtility set tblGlobalUtility_15='1'"
        xConns = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        xConns.Open()
        xCmd = New SqlCommand(xSQL, xConns)
        xCmd.ExecuteNonQuery()
        xConns.Close()
        xConns.Dispose()
        Thread.Sleep(3500)

    End Sub

    ''' <summary>
    ''' Writes '0' to the same tblGlobalUtility_15 column that UseSDK sets to '1', in every row,
    ''' without any delay.
    ''' </summary>
    Sub ReleaseSDK()
        Dim xSQL As String
        Dim xCmd As SqlCommand
        Dim xConns As SqlConnection

        xSQL = "UPDATE tblGlobalUtility set tblGlobalUtility_15='0'"
        xConns = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        xConns.Open()
        xCmd = New SqlCommand(xSQL, xConns)
        xCmd.ExecuteNonQuery()
        xConns.Close()
        xConns.Dispose()
    End Sub

    ''' <summary>
    ''' Sends one ICMP echo with the default Ping timeout. It returns True only for
    ''' IPStatus.Success; a timeout, an unreachable host or an invalid address (which throws) gives
    ''' False.
    ''' </summary>
    Function MyPing(ip As String) As Boolean
        Try
            Dim xPing As New Ping
            Dim xPR As PingReply
            xPR = xPing.Send(ip)
            If xPR.Status = System.Net.NetworkInformation.IPStatus.Success Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one GTTransaction row, with every value bound as a string parameter and Nothing sent
    ''' as "". It returns True only when at least one row is affected, and False on any exception.
    ''' </summary>
    Function InsertGTTransaction(TrDate As String, TrTime As String, CardNo As String, CardName As String, RouteID As String, TagName As String, aTransaction As String, TrCode As String, aStatus As String) As Boolean
        Dim xConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            xConn.Open()
            Dim xSQL As String
            Dim xCmd As SqlCommand

            ' Transaction is a T-SQL reserved word, so the column is bracketed to be read as a
            ' name.
            xSQL = "INSERT INTO GTTransaction(TrDate,TrTime,CardNo,CardName,RouteID,TagName,[Transaction],TrCode,[Status])"
            xSQL += "VALUES (@TrDate,"
            xSQL += "@TrTime,"
            xSQL += "@CardNo,"
            xSQL += "@CardName,"
            xSQL += "@RouteID,"
            xSQL += "@TagName,"
            xSQL += "@Transaction,"
            xSQL += "@TrCode,"
            xSQL += "@Status)"
            xCmd = New SqlCommand(xSQL, xConn)
            xCmd.Parameters.AddWithValue("@TrDate", If(TrDate, ""))
            xCmd.Parameters.AddWithValue("@TrTime", If(TrTime, ""))
            xCmd.Parameters.AddWithValue("@CardNo", If(CardNo, ""))
            xCmd.Parameters.AddWithValue("@CardName", If(CardName, ""))
            xCmd.Parameters.AddWithValue("@RouteID", If(RouteID, ""))
            xCmd.Parameters.AddWithValue("@TagName", If(TagName, ""))
            xCmd.Parameters.AddWithValue("@Transaction", If(aTransaction, ""))
            xCmd.Parameters.AddWithValue("@TrCode", If(TrCode, ""))
            xCmd.Parameters.AddWithValue("@Status", If(aStatus, ""))
            If xCmd.ExecuteNonQuery() > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        Finally
            xConn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Inserts one GTAlarmTransaction row in the same way as InsertGTTransaction. It returns True
    ''' when a row is written and False on any exception.
    ''' </summary>
    Function InsertGTAlarmTransaction(TrDate As String, TrTime As String, RouteID As String, CardNo As String, CardName As String, aLocation As String, aCheckPoint As String, aStatus As String) As Boolean
        Dim xConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            xConn.Open()
            Dim xSQL As String
            Dim xCmd As SqlCommand

            ' CHECKPOINT is a T-SQL keyword, so the column name is bracketed.
            xSQL = "INSERT INTO GTAlarmTransaction(TrDate,TrTime,RouteID,CardNo,CardName,Location,[CheckPoint],[Status])"
            xSQL += "VALUES (@TrDate,"
            xSQL += "@TrTime,"
            xSQL += "@RouteID,"
            xSQL += "@CardNo,"
            xSQL += "@CardName,"
            xSQL += "@Location,"
            xSQL += "@CheckPoint,"
            xSQL += "@Status)"
            xCmd = New SqlCommand(xSQL, xConn)
            xCmd.Parameters.AddWithValue("@TrDate", If(TrDate, ""))
            xCmd.Parameters.AddWithValue("@TrTime", If(TrTime, ""))
            xCmd.Parameters.AddWithValue("@RouteID", If(RouteID, ""))
            xCmd.Parameters.AddWithValue("@CardNo", If(CardNo, ""))
            xCmd.Parameters.AddWithValue("@CardName", If(CardName, ""))
            xCmd.Parameters.AddWithValue("@Location", If(aLocation, ""))
            xCmd.Parameters.AddWithValue("@CheckPoint", If(aCheckPoint, ""))
            xCmd.Parameters.AddWithValue("@Status", If(aStatus, ""))
            If xCmd.ExecuteNonQuery() > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        Finally
            xConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Writes one tblAuditTrial row and returns True when a row is inserted; any error gives False,
    ''' so a failed audit write does not throw.
    ''' </summary>
    Public Function AuditTrial(aWorkStation As String, aUserID As String, aModule As String, aFormName As String, aAction As String) As Boolean

        Dim xConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            xConn.Open()
            Dim xSQL As String
            Dim xCmd As SqlCommand

            xSQL = "INSERT INTO tblAuditTrial(aDate,aWorkStation,aUserID,aModule,aFormName,aAction)"
            ' The timestamp comes from the database server's GetDate(), not from the web server's
            ' clock.
            xSQL += "VALUES (GetDate(),"
            xSQL += "@WorkStation,"
            xSQL += "@UserID,"
            xSQL += "@Module,"
            xSQL += "@FormName,"
            xSQL += "@Action)"
            xCmd = New SqlCommand(xSQL, xConn)
            xCmd.Parameters.AddWithValue("@WorkStation", If(aWorkStation, ""))
            xCmd.Parameters.AddWithValue("@UserID", If(aUserID, ""))
            xCmd.Parameters.AddWithValue("@Module", If(aModule, ""))
            xCmd.Parameters.AddWithValue("@FormName", If(aFormName, ""))
            xCmd.Parameters.AddWithValue("@Action", If(aAction, ""))
            If xCmd.ExecuteNonQuery() > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        Finally
            xConn.Close()
        End Try
    End Function

#End Region

End Class
