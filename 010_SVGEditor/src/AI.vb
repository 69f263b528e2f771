' Holds an application identifier as a code, a value and a fixed-value flag, which Load parses
' from the "(code*)value" text form and ToString writes back. getInfo fills the shared
' Common.AI_Info list on first use from the semicolon-separated file FontManager.FileInfoAI. It
' then returns the Info entry whose code matches, either exactly or through a trailing-"y"
' pattern.
Imports System.Text.RegularExpressions

Public Class AI
#Region "properties"
  Private _code As String = String.Empty
  Public Property Code() As String
    Get
      Return _code
    End Get
    Set(value As String)
      _code = value
    End Set
  End Property

  Private _value As String = String.Empty
  Public Property Value() As String
    Get
      Return _value
    End Get
    Set(value As String)
      _value = value
    End Set
  End Property

  Private _fixedValue As Boolean = False
  Public Property FixedValue() As Boolean
    Get
      Return _fixedValue
    End Get
    Set(value As Boolean)
      _fixedValue = value
    End Set
  End Property

#End Region

#Region "constructors"
  Public Sub New()

  End Sub

  Public Sub New(AI As String)
    Code = AI
  End Sub

  Public Sub New(AI As String, value As String)
    Me.Code = AI
    Me.Value = value
  End Sub
#End Region

#Region "methods"
  ''' <summary>
  ''' Converts an AI "(01)0035847552134*"
  ''' </summary>
  ''' <param name="value"></param>
  ''' <returns></returns>
  Public Shared Function Load(value As String) As AI
    Dim ai As AI = New AI
    Try
      ' The code is the text between the first "(" and the first ")". Any exception leaves the
      ' returned AI with empty fields, because the assignments below run only after all parsing
      ' succeeds.
      Dim code As String = value.Substring(value.IndexOf("(") + 1)
      code = code.Substring(0, code.IndexOf(")"))
      Dim fixedValue As Boolean = False
      ' A "*" inside the parentheses marks a fixed value, so "(01*)123" gives Code "01",
      ' FixedValue True and Value "123".
      If code.Contains("*") Then
        code = code.Replace("*", "")
        fixedValue = True
      End If
      Dim data As String = value.Substring(value.IndexOf(")") + 1).Trim

      ai.Code = code
      ai.Value = data
      ai.FixedValue = fixedValue
    Catch ex As Exception

    End Try
    Return ai
  End Function

  Public Function getInfo() As AI.Info
    ' The list is loaded only while it is empty. Each line containing ";" becomes one Info built
    ' from its first three fields.
    If Not Common.AI_Info.Count > 0 Then
      Common.AI_Info = New List(Of AI.Info)
      If IO.File.Exists(FontManager.FileInfoAI) Then
        Dim Lines As String() = IO.File.ReadAllLines(FontManager.FileInfoAI)
        For Each Line As String In Lines
          If Line.Contains(";") Then
            Dim parts As String() = Line.Split(";"c)
            Common.AI_Info.Add(New Info(parts(0), parts(1), parts(2)))
          End If
        Next
      End If
    End If
    For Each aiInfo As AI.Info In Common.AI_Info
      If aiInfo.Code = _code Then
        Return aiInfo
      Else
        ' Info turns "x" into "y", so a code ending in "y" matches any code that, after dropping
        ' its last nY characters, has the same numeric value. For example, "310y" matches "3103"
        ' because CInt("310") = 310.
        If aiInfo.Code.EndsWith("y") Then
          Dim nY As Integer = 0
          Dim codeY As Integer = 0
          Dim valueY As Integer = -1
          Try
            nY = Common.CountCharacter(aiInfo.Code, "y"c)
            codeY = CInt(aiInfo.Code.Replace("y", ""))
            valueY = CInt(_code.Substring(0, _code.Length - nY))
          Catch ex As Exception

          End Try
          ' A failed conversion leaves valueY at -1 or codeY at 0, so that entry does not match
          ' and the loop goes on.
          If codeY = valueY Then
            Return aiInfo
          End If
        End If
      End If
    Next
    ' An unmatched code gets an empty Info whose MaxLen is -1.
    Return New Info()
  End Function

  Public Overrides Function ToString() As String
    Return $"({_code}{If(FixedValue, "*", "")}){_value}"
  End Function

  Public Overrides Function Equals(obj As Object) As Boolean
    If TypeOf obj Is AI Then
      Dim ai As AI = DirectCast(obj, AI)
      ' Equality rests on Code alone, so Value and FixedValue are ignored.
      Return ai.Code = _code
    End If
    Return False
  End Function

#End Region

#Region "subclass Info"
  Public Class Info
    Public Const SEPARATOR As String = ";"
    Private _code As String = String.Empty
    Public ReadOnly Property Code() As String
      Get
        Return _code
      End Get
    End Property

    Private _description As String = String.Empty
    Public ReadOnly Property Description() As String
      Get
        Return _description
      End Get
    End Property

    Private _digits As String = String.Empty
    Public ReadOnly Property Digits() As String
      Get
        Return Me._digits
      End Get
    End Property

    Private _maxLen As Integer = -1
    Public ReadOnly Property MaxLen() As Integer
      Get
        Return _maxLen
      End Get
    End Property


    Public Sub New()

    End Sub

    Public Sub New(code As String, descr As String, len As String)
      Me._code = code.Replace("x", "y").Trim
      Me._description = descr.Trim
      Me._digits = len.Trim
      Dim matches As MatchCollection = System.Text.RegularExpressions.Regex.Matches(Me._digits, "\d{1,}")
      ' MaxLen is the last run of digits in the digits text, so "n2+n..30" gives 30. Text with no
      ' digits gives -1.
      Me._maxLen = If(matches.Count > 0, CInt(matches(matches.Count - 1).Value), -1)
    End Sub

    Public Overrides Function ToString() As String
      Return $"{Me._code} - {Me._description}"
    End Function

  End Class
#End Region

End Class
