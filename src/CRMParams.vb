Imports System.Text
Imports System.IO
<System.Runtime.InteropServices.ComVisible(False)> Public Class CRMParams

    ''' <summary>
    ''' Every writer in this class lower-cases keys before storing them, so lookups are
    ''' case-insensitive; values are strings.
    ''' </summary>
    Private properties As Hashtable

    Public Sub New()
        properties = New Hashtable
    End Sub

        Public Sub New(ByVal data As String)
            Dim args() As String
            Dim arg As String
            Dim q() As String

            ' Splitting on CR and LF separately turns each CRLF into an extra empty entry, which
            ' the length check below skips.
            q = data.Split(New Char() {vbCr, vbLf})

            properties = New Hashtable

            For Each arg In q
                If arg.Length > 0 Then
                    ' Only the first colon splits, so "time:10:30" yields key "time" and value
                    ' "10:30"; a line without a colon is dropped, and a repeated key keeps its
                    ' last value.
                    args = arg.Trim.Split(New Char() {":"}, 2)
                    If Not args Is Nothing AndAlso args.Length = 2 Then
                        ' Values cannot span input lines, so %CRLF% stands for a line break inside
                        ' a value.
                        properties(args(0).ToLower) = args(1).Replace("%CRLF%", vbCrLf).Trim
                    End If
                End If
            Next arg
        End Sub

    Public Sub New(ByRef data() As System.Xml.XmlElement)
        Dim x As String
        properties = New Hashtable


        For Each element As System.Xml.XmlElement In data
            x = element.Name
            ' The sf: prefix is stripped, so sf:Name and Name both become key "name".
            If x.StartsWith("sf:") Then
                x = x.Remove(0, 3)
            End If
            ' Add throws on a duplicate key, unlike the indexer assignment used by the string
            ' constructor.
            properties.Add(x.ToLower, element.InnerText.Trim)
        Next element

    End Sub

    ''' <summary>
    ''' A missing name reads as an empty string, so an absent key and an empty value look the same
    ''' to callers.
    ''' </summary>
    Default Public Property Item(ByVal Name As String) As String
        Get
            Name = Name.ToLower
            If properties.ContainsKey(Name) Then
                Return properties(Name)
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            Name = Name.ToLower
            If properties.ContainsKey(Name) Then
                properties(Name) = Value
            Else
                properties.Add(Name, Value)
            End If
        End Set
    End Property

    Public Function KeyList() As System.Collections.ICollection
        Return properties.Keys
    End Function

    Public Function GetCount() As Integer
        Return properties.Count
    End Function

    ''' <summary>
    ''' A Nothing list counts as satisfied; otherwise every name must exist as a key, even if its
    ''' value is empty.
    ''' </summary>
    Public Function HasRequiredParams(ByVal ParamsList() As String) As Boolean
        If Not ParamsList Is Nothing Then
            For Each Param As String In ParamsList
                If Not properties.ContainsKey(Param.ToLower) Then
                    Return False
                End If
            Next Param
        End If
        Return True
    End Function

    Public Overrides Function ToString() As String
        Dim sb As New StringBuilder
        Dim enumer As IDictionaryEnumerator = properties.GetEnumerator

        While enumer.MoveNext
            sb.Append(enumer.Key & " = " & enumer.Value & " | ")
        End While
        Return sb.ToString
    End Function


    Public Overloads Function ToString(ByVal separator As String) As String
        Dim sb As New StringBuilder
        Dim enumer As IDictionaryEnumerator = properties.GetEnumerator

        While enumer.MoveNext
            ' Pairs come out in Hashtable enumeration order, not insertion order.
            sb.Append(Trim(enumer.Key) & ":" & Trim(enumer.Value) & separator)
        End While
        Return sb.ToString
    End Function


    Public Function ToWhereParams(Optional ByVal UseOr As Boolean = False) As String
        Dim [like] As Boolean = False
        Dim sb As New StringBuilder
        Dim enumer As IDictionaryEnumerator = properties.GetEnumerator
        ' Each join word begins with the quote that closes the previous literal.
        Dim JoinWord As String = IIf(UseOr, "' OR ", "' AND ")
        While enumer.MoveNext
            ' A key ending in "like" becomes a LIKE match with % on both sides, e.g. namelike=Ac
            ' gives "name LIKE '%Ac%'".
            [like] = enumer.Key.ToString.EndsWith("like")
            ' Backslashes and quotes in a value are escaped, so a value stays a SOQL string literal.
            Dim value As String = Trim(enumer.Value).Replace("\", "\\").Replace("'", "\'")
            If [like] Then
                sb.Append(enumer.Key.ToString.Replace("like", "") & " LIKE '%" & value & "%" & JoinWord)
            Else
                sb.Append(Trim(enumer.Key) & " = '" & value & JoinWord)
            End If

        End While
        ' Removing Len(JoinWord)-1 characters drops the trailing join word but keeps its closing
        ' quote: "a = '1' AND b = '2' AND " becomes "a = '1' AND b = '2'".
        If sb.Length > 0 Then sb.Length = sb.Length - (Len(JoinWord) - 1)
        Return sb.ToString
    End Function

        Public Function ToXML() As System.Xml.XmlElement()
            ' The array is sized to the key count, so with no keys it is empty.
            Dim elements(properties.Count - 1) As System.Xml.XmlElement
            Dim doc As New System.Xml.XmlDocument
            Dim cntr As Integer = 0
            Dim enumer As IDictionaryEnumerator = properties.GetEnumerator
            Dim fileStr As FileStream
            Dim bytes() As Byte

            While enumer.MoveNext
                ' "[drop]" is removed from the element name. A value starting with "[file]" is
                ' replaced by the Base64 contents of the file whose path follows that prefix.
                elements(cntr) = doc.CreateElement(enumer.Key.ToString.Replace("[drop]", ""))
                elements(cntr).InnerText = enumer.Value
                If elements(cntr).InnerText.StartsWith("[file]") Then
                    ' Substring(6) skips exactly the six characters of "[file]".
                    fileStr = New FileStream(elements(cntr).InnerText.Substring(6), FileMode.Open, FileAccess.Read)
                    ReDim bytes(CInt(fileStr.Length) - 1)
                    fileStr.Read(bytes, 0, CInt(fileStr.Length))
                    fileStr.Close()
                    elements(cntr).InnerText = Convert.ToBase64String(bytes)
                End If
                cntr += 1
            End While
            Return elements
        End Function

        ''' <summary>
        ''' Returns the removed value, or an empty string when the key was absent.
        ''' </summary>
        Public Function Remove(ByVal ToRemove As String) As String
            Dim t As String
            ToRemove = ToRemove.ToLower
            t = Me(ToRemove)
            properties.Remove(ToRemove)
            Return t
        End Function

        Public Sub Rename(ByVal Current As String, ByVal Target As String)
            Dim t As String
            Current = Current.ToLower
            Target = Target.ToLower
            t = Remove(Current)
            ' Renaming a missing key still creates Target with an empty value.
            Me(Target) = t

        End Sub

End Class
