Imports System.IO

''' <summary>
''' An INI text file of [sections] and key=value lines, kept in the order it was read or set.
''' </summary>
Public Class IniFile
    ''' <summary>
    ''' Each entry pairs a section name with its keys as {key, value} arrays. List order is kept, so
    ''' Save writes them back in the order first read or added.
    ''' </summary>
    Private ReadOnly secoes As New List(Of KeyValuePair(Of String, List(Of String())))

    ''' <summary>Reads the file; without merge, what was held before is dropped first.</summary>
    Public Sub Load(arquivo As String, merge As Boolean)
        If Not merge Then secoes.Clear()
        Dim secao As String = ""
        ' Keys met before any header go into section "". Lines that are neither a header nor
        ' key=value, comments included, are not kept.
        For Each linha As String In File.ReadAllLines(arquivo)
            linha = linha.Trim()
            If linha.StartsWith("[") AndAlso linha.EndsWith("]") Then
                secao = linha.Substring(1, linha.Length - 2).Trim()
            ElseIf linha.Contains("=") AndAlso Not linha.StartsWith(";") Then
                ' Splits at the first =, so "url=a=b" gives key "url" and value "a=b". A repeated
                ' key, or one already held when merging, takes the later value.
                Dim igual As Integer = linha.IndexOf("=")
                SetKeyValue(secao, linha.Substring(0, igual).Trim(), linha.Substring(igual + 1).Trim())
            End If
        Next
    End Sub

    Public Sub Save(arquivo As String)
        Using escritor As New StreamWriter(arquivo, False)
            For Each secao In secoes
                escritor.WriteLine("[" & secao.Key & "]")
                For Each chave As String() In secao.Value
                    escritor.WriteLine(chave(0) & "=" & chave(1))
                Next
                ' Section "" is written as "[]", which Load reads back as "".
                escritor.WriteLine()
            Next
        End Using
    End Sub

    ''' <summary>The value of the key, or "" where the file lacks it.</summary>
    Public Function GetKeyValue(secao As String, chave As String) As String
        Dim par As String() = Procura(secao, chave, False)
        Return If(par Is Nothing, "", par(1))
    End Function

    Public Sub SetKeyValue(secao As String, chave As String, valor As String)
        Procura(secao, chave, True)(1) = valor
    End Sub

    Private Function Procura(secao As String, chave As String, criar As Boolean) As String()
        ' Find returns the default pair when no name matches, and its Value is Nothing; that is
        ' the not-found test below. Names match case-insensitively.
        Dim chaves As List(Of String()) = secoes.Find(Function(s) String.Equals(s.Key, secao, StringComparison.OrdinalIgnoreCase)).Value
        If chaves Is Nothing Then
            If Not criar Then Return Nothing
            chaves = New List(Of String())
            secoes.Add(New KeyValuePair(Of String, List(Of String()))(secao, chaves))
        End If
        Dim par As String() = chaves.Find(Function(c) String.Equals(c(0), chave, StringComparison.OrdinalIgnoreCase))
        If par Is Nothing AndAlso criar Then
            par = {chave, ""}
            chaves.Add(par)
        End If
        ' The stored array itself is returned, so SetKeyValue's write to element 1 changes the
        ' held value in place.
        Return par
    End Function
End Class
