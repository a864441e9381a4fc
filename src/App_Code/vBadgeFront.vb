' Fills in the controls of a badge layout that InitializeComponent creates, so both constructors
' call it before touching any control. The parameterless constructor only loads a fixed picture
' from the Badge folder under the application. The string constructor leaves the picture alone and
' reads everything from the ID: a floor label from the first matching character, then, for exact
' known IDs, the large name text, its font size and the floor band colour.
Imports System.Drawing
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting

Public Class vBadgeFront

    Sub New()

        InitializeComponent()
        ' The file must be in a Badge folder under the application base directory; if it is
        ' missing, the Bitmap constructor throws and construction fails.
        xrPictureBox1.Image = New Bitmap(System.AppDomain.CurrentDomain.BaseDirectory & "/Badge/v5.jpg")

    End Sub

    ''' <summary>
    ''' aID must not be Nothing, since every check below calls ToLower on it.
    ''' </summary>
    Sub New(ByVal aID As String)

        InitializeComponent()
        ' Default of 140 pt bold for the one-letter names; only the HK cases replace it, with 100
        ' pt.
        xrName.Font = New System.Drawing.Font("Garamond", 140, FontStyle.Bold)
        ' Checks run in this order and the first hit wins, so any ID containing g shows G even if
        ' it also has a digit: "hkg" gives "G" and "ts3" gives "3 ". Digit labels carry a trailing
        ' space while G does not. An ID with none of these characters leaves the floor text as
        ' InitializeComponent set it.
        If aID.ToLower.Contains("g") Then
            xrFloortext.Text = "G"
        ElseIf aID.ToLower.Contains("1") Then
            xrFloortext.Text = "1 "
        ElseIf aID.ToLower.Contains("2") Then
            xrFloortext.Text = "2 "
        ElseIf aID.ToLower.Contains("3") Then
            xrFloortext.Text = "3 "
        ElseIf aID.ToLower.Contains("4") Then
            ' A 4 anywhere in the ID shows "3A ", not "4 ".
            xrFloortext.Text = "3A "
        ElseIf aID.ToLower.Contains("5") Then
            xrFloortext.Text = "5 "
        End If
        ' Matching is exact after lowercasing. The leading letters pick the name, and the final
        ' character picks the colour: g Navy, 1 DarkGreen, 2 DarkGray, 3 Brown, 4 DarkOrange, 5
        ' Gold. An unlisted ID such as "x1" still gets floor text "1 " from above but keeps the
        ' existing name and colour.
        Select Case aID.ToLower
            Case "vg"
                xrName.Text = "V"
                xrFloor.BackColor = Color.Navy
            Case "v1"
                xrName.Text = "V"
                xrFloor.BackColor = Color.DarkGreen
            Case "v2"
                xrName.Text = "V"
                xrFloor.BackColor = Color.DarkGray
            Case "v3"
                xrName.Text = "V"
                xrFloor.BackColor = Color.Brown
            Case "v4"
                xrName.Text = "V"
                xrFloor.BackColor = Color.DarkOrange
            Case "v5"
                xrName.Text = "V"
                xrFloor.BackColor = Color.Gold

            ' HK is two letters, so these cases shrink the font to 100 pt.
            Case "hkg"
                xrName.Font = New System.Drawing.Font("Garamond", 100, FontStyle.Bold)
                xrName.Text = "HK"
                xrFloor.BackColor = Color.Navy
            Case "hk1"
                xrName.Font = New System.Drawing.Font("Garamond", 100, FontStyle.Bold)
                xrName.Text = "HK"
                xrFloor.BackColor = Color.DarkGreen
            Case "hk2"
                xrName.Font = New System.Drawing.Font("Garamond", 100, FontStyle.Bold)
                xrName.Text = "HK"
                xrFloor.BackColor = Color.DarkGray
            Case "hk3"
                xrName.Font = New System.Drawing.Font("Garamond", 100, FontStyle.Bold)
                xrName.Text = "HK"
                xrFloor.BackColor = Color.Brown
            Case "hk4"
                xrName.Font = New System.Drawing.Font("Garamond", 100, FontStyle.Bold)
                xrName.Text = "HK"
                xrFloor.BackColor = Color.DarkOrange
            Case "hk5"
                xrName.Font = New System.Drawing.Font("Garamond", 100, FontStyle.Bold)
                xrName.Text = "HK"
                xrFloor.BackColor = Color.Gold

            Case "sg"
                xrName.Text = "S"
                xrFloor.BackColor = Color.Navy
            Case "s1"
                xrName.Text = "S"
                xrFloor.BackColor = Color.DarkGreen
            Case "s2"
                xrName.Text = "S"
                xrFloor.BackColor = Color.DarkGray
            Case "s3"
                xrName.Text = "S"
                xrFloor.BackColor = Color.Brown
            Case "s4"
                xrName.Text = "S"
                xrFloor.BackColor = Color.DarkOrange
            Case "s5"
                xrName.Text = "S"
                xrFloor.BackColor = Color.Gold

            Case "cg"
                xrName.Text = "C"
                xrFloor.BackColor = Color.Navy
            Case "c1"
                xrName.Text = "C"
                xrFloor.BackColor = Color.DarkGreen
            Case "c2"
                xrName.Text = "C"
                xrFloor.BackColor = Color.DarkGray
            Case "c3"
                xrName.Text = "C"
                xrFloor.BackColor = Color.Brown
            Case "c4"
                xrName.Text = "C"
                xrFloor.BackColor = Color.DarkOrange
            Case "c5"
                xrName.Text = "C"
                xrFloor.BackColor = Color.Gold

            ' The ts prefix shows only the single letter T.
            Case "tsg"
                xrName.Text = "T"
                xrFloor.BackColor = Color.Navy
            Case "ts1"
                xrName.Text = "T"
                xrFloor.BackColor = Color.DarkGreen
            Case "ts2"
                xrName.Text = "T"
                xrFloor.BackColor = Color.DarkGray
            Case "ts3"
                xrName.Text = "T"
                xrFloor.BackColor = Color.Brown
            Case "ts4"
                xrName.Text = "T"
                xrFloor.BackColor = Color.DarkOrange
            Case "ts5"
                xrName.Text = "T"
                xrFloor.BackColor = Color.Gold

            Case "mg"
                xrName.Text = "M"
                xrFloor.BackColor = Color.Navy
            Case "m1"
                xrName.Text = "M"
                xrFloor.BackColor = Color.DarkGreen
            Case "m2"
                xrName.Text = "M"
                xrFloor.BackColor = Color.DarkGray
            Case "m3"
                xrName.Text = "M"
                xrFloor.BackColor = Color.Brown
            Case "m4"
                xrName.Text = "M"
                xrFloor.BackColor = Color.DarkOrange
            Case "m5"
                xrName.Text = "M"
                xrFloor.BackColor = Color.Gold

        End Select

    End Sub


End Class
