Imports System.Text.RegularExpressions

''' <summary>
''' One of the three game windows, whose code is separate, so each window test runs in all three.
''' </summary>
Friend Class Game
    Public Name, Table As String
    Public Count, Max, Bonus As Integer

    Public Shared Function [Of](name As String) As Game
        Select Case name
            Case "LOT7" : Return New Game With {.Name = name, .Table = "LOT7", .Count = 7, .Max = 37, .Bonus = 2}
            Case "LOT6" : Return New Game With {.Name = name, .Table = "LOT6", .Count = 6, .Max = 43, .Bonus = 1}
            Case Else : Return New Game With {.Name = name, .Table = "LOT5", .Count = 5, .Max = 31, .Bonus = 1}
        End Select
    End Function

    Public ReadOnly Property File As String
        Get
            Return Path.Combine(Folder, Table & ".TXT")
        End Get
    End Property

    ''' <summary>The window's default instance, the one its menu button shows.</summary>
    Public Function Window() As Form
        Select Case Name
            Case "LOT7" : Return Forms.FrmLot7
            Case "LOT6" : Return Forms.FrmLot6
            Case Else : Return Forms.FrmLOT5
        End Select
    End Function

    ''' <summary>Opens the window from the menu, runs use on it, and closes it.</summary>
    Public Sub Open(use As Action(Of Form))
        Dim w = Window()
        Dim button As String = If(Name = "LOT7", "Button2", If(Name = "LOT6", "Button3", "Button1"))
        Modal(w, Sub() Ctl(Of Button)(Forms.FrmMain, button).PerformClick(), Sub() use(w))
    End Sub

    ''' <summary>Empties the table, so the next open imports the shipped LOTn.TXT again.</summary>
    Public Sub Fresh()
        Query("DELETE FROM " & Table)
    End Sub

    ''' <summary>Makes sure the table holds draws: an empty one is filled by opening the window.</summary>
    Public Sub Imported()
        If Query("SELECT COUNT(*) FROM " & Table)(0) = "0" Then Run(Sub() Open(Sub(w) Return))
    End Sub

    ''' <summary>Main numbers of the stored draws, newest first.</summary>
    Public Function Draws() As List(Of Integer())
        Dim cols = String.Join(" || ',' || ", Enumerable.Range(1, Count).Select(Function(i) "NO" & i))
        Return Query("SELECT " & cols & " FROM " & Table & " ORDER BY NUM DESC").
            Select(Function(r) r.Split(","c).Select(Function(x) CInt(x)).ToArray()).ToList()
    End Function

    Public Shared Function Grid(w As Form) As DataGridView
        Return Ctl(Of DataGridView)(w, "DataGridView1")
    End Function

    Public Shared Sub Click(w As Form, button As String)
        Ctl(Of Button)(w, button).PerformClick()
    End Sub

    Public Function Board(w As Form) As Label()
        Return CType(CObj(w).lb, Label())
    End Function

    ''' <summary>Numbers and counts listed in a search message, in order.</summary>
    Public Shared Function Listed(text As String) As List(Of KeyValuePair(Of String, Integer))
        Dim found As New List(Of KeyValuePair(Of String, Integer))
        ' LOT7: "12回出現　⇒　( 05 )", pairs and triples: "  12回　⇒　(03)　(05)", LOT6/MINI: "[01]  05　⇒　（12回）".
        For Each m As Match In Regex.Matches(text, "(\d+)回出現　⇒　\( (\d\d) \)|(\d+)回　⇒　([()\d　]+)|\]  (\d\d)　⇒　（(\d+)回）")
            If m.Groups(1).Success Then found.Add(New KeyValuePair(Of String, Integer)(m.Groups(2).Value, CInt(m.Groups(1).Value)))
            If m.Groups(3).Success Then found.Add(New KeyValuePair(Of String, Integer)(m.Groups(4).Value.Trim(), CInt(m.Groups(3).Value)))
            If m.Groups(5).Success Then found.Add(New KeyValuePair(Of String, Integer)(m.Groups(5).Value, CInt(m.Groups(6).Value)))
        Next
        Return found
    End Function

    ''' <summary>The O/- pattern of a set of numbers, as the パターン column writes it.</summary>
    Public Shared Function Pattern(nums As IEnumerable(Of Integer)) As String
        Dim s = nums.OrderBy(Function(n) n).ToArray()
        Return String.Concat(Enumerable.Range(s(0), s.Last() - s(0) + 1).Select(Function(n) If(s.Contains(n), "O", "-")))
    End Function
End Class
