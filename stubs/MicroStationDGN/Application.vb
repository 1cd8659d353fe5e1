' Stand-in for the CAD application's automation object, which reads V7 design files. The program
' creates it with CreateObject("MicroStationDGN.Application"); only the members it calls are here.
Imports System.IO

Namespace MicroStationDGN

    Public Class Application
        Private OpenFile As DesignFile

        Public ReadOnly Property ActiveDesignFile() As DesignFile
            Get
                Return OpenFile
            End Get
        End Property

        Public ReadOnly Property ActiveModelReference() As DesignFile
            Get
                Return OpenFile
            End Get
        End Property

        ''' <summary>
        ''' Reads the whole file; a file that is not a design file raises an error and the file
        ''' opened before stays active.
        ''' </summary>
        Public Sub OpenDesignFile(ByVal Name As String, Optional ByVal OpenReadOnly As Boolean = False)
            Dim Data() As Byte = File.ReadAllBytes(Name)
            If Data.Length < 4 OrElse (Data(1) And &H7F) <> 9 Then
                Throw New InvalidDataException("""" & Name & """ ist keine V7-Designdatei.")
            End If
            Dim NewFile As New DesignFile(Name)
            Dim Position As Integer = 0
            Dim Number As Integer = 0
            Do While Position + 4 <= Data.Length
                If BitConverter.ToUInt16(Data, Position) = &HFFFF Then Exit Do
                Number += 1
                Dim Type As Integer = Data(Position + 1) And &H7F
                If (Data(Position + 1) And &H80) <> 0 Then
                    ' Deleted element.
                ElseIf (Data(Position) And &H80) <> 0 Then
                    ' A complex component belongs to the element before it.
                    If NewFile.GraphicalElementCache.Count > 0 Then
                        NewFile.GraphicalElementCache(NewFile.GraphicalElementCache.Count - 1).IsComplexElement = True
                    End If
                ElseIf Array.IndexOf(New Integer() {1, 5, 8, 9, 10, 66}, Type) < 0 Then
                    NewFile.GraphicalElementCache.Add(New Element(Data, Position, Number))
                End If
                Position += 4 + 2 * BitConverter.ToUInt16(Data, Position + 2)
            Loop
            OpenFile = NewFile
        End Sub

        Public Sub Quit()
            OpenFile = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' An open design file; it also serves as its own (only) model.
    ''' </summary>
    Public Class DesignFile
        Public ReadOnly FullName As String
        Public ReadOnly GraphicalElementCache As New ElementCache

        Public Sub New(ByVal Name As String)
            FullName = Name
        End Sub
    End Class

    Public Class ElementCache
        Inherits List(Of Element)

        ''' <summary>
        ''' 1-based, as in the CAD application.
        ''' </summary>
        Public Function GetElement(ByVal Index As Integer) As Element
            Return Me(Index - 1)
        End Function
    End Class

    Public Class Element
        Public ReadOnly Type As Integer
        Public ReadOnly ID64 As Long
        Public ReadOnly FilePosition As Integer
        Public ReadOnly Name As String = ""
        Public ReadOnly Level As NamedEntry
        Public ReadOnly Color As Integer
        Public ReadOnly LineStyle As NamedEntry
        Public ReadOnly LineWeight As Integer
        Public IsComplexElement As Boolean = False

        ''' <summary>
        ''' Reads the element that starts at Position; Number is its 1-based place among all
        ''' elements of the file.
        ''' </summary>
        Public Sub New(ByVal Data() As Byte, ByVal Position As Integer, ByVal Number As Integer)
            Type = Data(Position + 1) And &H7F
            ID64 = Number
            FilePosition = Position
            Level = New NamedEntry(CStr(Data(Position) And &H3F))
            LineStyle = New NamedEntry(CStr(Data(Position + 34) And &H7))
            LineWeight = Data(Position + 34) >> 3
            Color = Data(Position + 35)
            If Type = 2 Then
                ' Cell name in Radix-50, three characters a word.
                Const Radix50 As String = " ABCDEFGHIJKLMNOPQRSTUVWXYZ$.?0123456789"
                For Each Offset As Integer In New Integer() {38, 40}
                    Dim Word As Integer = BitConverter.ToUInt16(Data, Position + Offset)
                    Name = Name & Radix50(Word \ 1600) & Radix50(Word \ 40 Mod 40) & Radix50(Word Mod 40)
                Next
                Name = Name.TrimEnd(" "c)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A level or a line style, known here only by its number as text.
    ''' </summary>
    Public Class NamedEntry
        Public ReadOnly Name As String

        Public Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub
    End Class
End Namespace
