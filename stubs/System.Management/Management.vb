' Stand-in for WMI: the members of System.Management that norleVan calls, answered from a
' repository folder of XML files instead of the Windows Management service. The folder is named by
' the environment variable WMI_REPOSITORY (else ./wmi) and holds one file per computer:
'
'   <computer names="NAME, other name, 127.0.0.2">          (the local computer lists "localhost")
'     <namespace name="root\cimv2">
'       <instance class="Win32_BIOS">
'         <property name="SerialNumber" type="string" value="X1" />   (no value: reads as Nothing)
'         <property name="chassisTypes" type="uint16[]"><item>3</item></property>  (no item: Nothing)
'
' Get evaluates "SELECT * FROM Class [WHERE ...]" with =, <>, AND, OR and parentheses.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace System.Management

    ''' <summary>
    ''' ManagementException here carries only a message, while the library's class also exposes
    ''' ErrorCode and ErrorInformation describing the WMI status.
    ''' </summary>
    Public Class ManagementException
        Inherits SystemException

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ConnectionOptions
        Public Property Username As String
        Public Property Password As String
        Public Property Authority As String
        Public Property Timeout As TimeSpan
    End Class

    Public Class ObjectQuery
        Public Property QueryString As String

        Public Sub New(query As String)
            QueryString = query
        End Sub
    End Class

    ''' <summary>
    ''' A path of the form \\computer\namespace; the computer's repository file stands for the
    ''' connection.
    ''' </summary>
    Public Class ManagementScope
        Friend ReadOnly Computer As String
        Friend ReadOnly NamespacePath As String

        Public Sub New(path As String)
            Me.New(path, Nothing)
        End Sub

        ''' <summary>The options are not checked: a computer's file stands for a granted connection.</summary>
        Public Sub New(path As String, options As ConnectionOptions)
            Dim m As Match = Regex.Match(path, "^\\\\([^\\]+)\\(.+)$")
            If m.Success Then
                Computer = m.Groups(1).Value
                NamespacePath = m.Groups(2).Value
            Else
                Computer = "."
                NamespacePath = path
            End If
        End Sub

        ''' <summary>Throws as WMI does for an unreachable host when the computer has no file.</summary>
        Public Sub Connect()
            Repository.FindNamespace(Computer, NamespacePath)
        End Sub
    End Class

    Public Class PropertyData
        Public ReadOnly Property Value As Object

        Friend Sub New(value As Object)
            Me.Value = value
        End Sub
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly properties As Dictionary(Of String, PropertyData)

        Friend Sub New(properties As Dictionary(Of String, PropertyData))
            Me.properties = properties
        End Sub

        Default Public ReadOnly Property Item(name As String) As PropertyData
            Get
                If Not properties.ContainsKey(name) Then Throw New ManagementException("Not found")
                Return properties(name)
            End Get
        End Property
    End Class

    Public Class ManagementObject
        Private ReadOnly values As New Dictionary(Of String, PropertyData)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(instance As XElement)
            For Each p As XElement In instance.Elements("property")
                values(p.@name) = New PropertyData(Repository.ReadValue(p))
            Next
        End Sub

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Properties(name).Value
            End Get
        End Property

        Public ReadOnly Property Properties As PropertyDataCollection
            Get
                Return New PropertyDataCollection(values)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' In this stub the collection is not disposable, whereas the library's
    ''' ManagementObjectCollection, ManagementObjectSearcher and ManagementObject all implement
    ''' IDisposable.
    ''' </summary>
    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly objects As List(Of ManagementObject)

        Friend Sub New(objects As List(Of ManagementObject))
            Me.objects = objects
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return objects.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return objects.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly scope As ManagementScope
        Private ReadOnly query As ObjectQuery

        Public Sub New()
            Me.New(New ManagementScope("root\cimv2"), Nothing)
        End Sub

        Public Sub New(queryString As String)
            Me.New("root\cimv2", queryString)
        End Sub

        Public Sub New(scopeName As String, queryString As String)
            Me.New(New ManagementScope(scopeName), New ObjectQuery(queryString))
        End Sub

        Public Sub New(scope As ManagementScope, query As ObjectQuery)
            Me.scope = scope
            Me.query = query
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            If query Is Nothing Then Throw New ManagementException("Invalid query")
            ' Only "SELECT * FROM" queries are accepted in this stub, whereas WQL in the library
            ' also allows a list of properties and the LIKE, IS NULL, NOT, < and > operators. Here
            ' a property list fails this match as "Invalid query", and in the WHERE part LIKE is
            ' rejected as an unknown operator.
            Dim m As Match = Regex.Match(query.QueryString, "^\s*SELECT\s+\*\s+FROM\s+(\w+)(?:\s+WHERE\s+(.+))?\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New ManagementException("Invalid query")
            Dim condition As WqlCondition = If(m.Groups(2).Success, New WqlCondition(m.Groups(2).Value), Nothing)
            Dim found As New List(Of ManagementObject)
            For Each instance As XElement In Repository.FindNamespace(scope.Computer, scope.NamespacePath).Elements("instance")
                If String.Equals(instance.@class, m.Groups(1).Value, StringComparison.OrdinalIgnoreCase) Then
                    Dim obj As New ManagementObject(instance)
                    If condition Is Nothing OrElse condition.Matches(obj) Then found.Add(obj)
                End If
            Next
            Return New ManagementObjectCollection(found)
        End Function
    End Class

    ''' <summary>
    ''' The WHERE part of a query: comparisons (= and &lt;&gt;) of a property with a number, True,
    ''' False or a quoted string, joined by AND and OR, with parentheses.
    ''' </summary>
    Friend Class WqlCondition
        Private ReadOnly tokens As List(Of String)
        Private position As Integer
        Private target As ManagementObject

        Public Sub New(text As String)
            tokens = Regex.Matches(text, "'[^']*'|""[^""]*""|<>|[=()]|[^\s=<>()]+").Cast(Of Match).Select(Function(t) t.Value).ToList()
        End Sub

        Public Function Matches(obj As ManagementObject) As Boolean
            target = obj
            position = 0
            Dim result As Boolean = ParseOr()
            If position <> tokens.Count Then Throw New ManagementException("Invalid query")
            Return result
        End Function

        Private Function NextToken() As String
            If position >= tokens.Count Then Throw New ManagementException("Invalid query")
            position += 1
            Return tokens(position - 1)
        End Function

        Private Function Peek(word As String) As Boolean
            Return position < tokens.Count AndAlso String.Equals(tokens(position), word, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function ParseOr() As Boolean
            Dim result As Boolean = ParseAnd()
            While Peek("OR")
                position += 1
                result = ParseAnd() Or result
            End While
            Return result
        End Function

        Private Function ParseAnd() As Boolean
            Dim result As Boolean = ParseComparison()
            While Peek("AND")
                position += 1
                result = ParseComparison() And result
            End While
            Return result
        End Function

        Private Function ParseComparison() As Boolean
            If Peek("(") Then
                position += 1
                Dim inner As Boolean = ParseOr()
                If NextToken() <> ")" Then Throw New ManagementException("Invalid query")
                Return inner
            End If
            Dim value As Object = target(NextToken())
            Dim op As String = NextToken()
            Dim literal As String = NextToken()
            Dim equal As Boolean
            If literal.StartsWith("'") OrElse literal.StartsWith("""") Then
                equal = value IsNot Nothing AndAlso String.Equals(value.ToString(), literal.Substring(1, literal.Length - 2), StringComparison.OrdinalIgnoreCase)
            ElseIf String.Equals(literal, "True", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(literal, "False", StringComparison.OrdinalIgnoreCase) Then
                equal = TypeOf value Is Boolean AndAlso CBool(value) = Boolean.Parse(literal)
            Else
                Dim number As Decimal
                If Not Decimal.TryParse(literal, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, number) Then Throw New ManagementException("Invalid query")
                equal = value IsNot Nothing AndAlso Not TypeOf value Is Array AndAlso Convert.ToDecimal(value, Globalization.CultureInfo.InvariantCulture) = number
            End If
            Select Case op
                Case "=" : Return equal
                Case "<>" : Return Not equal
            End Select
            Throw New ManagementException("Invalid query")
        End Function
    End Class

    ''' <summary>
    ''' The folder of computer files. No computer, ".", "localhost" and this machine's own name
    ''' mean the local computer, whose file lists "localhost" among its names.
    ''' </summary>
    Friend Module Repository

        Public Function FindNamespace(computer As String, namespacePath As String) As XElement
            If String.IsNullOrEmpty(computer) OrElse computer = "." OrElse String.Equals(computer, Environment.MachineName, StringComparison.OrdinalIgnoreCase) Then computer = "localhost"
            Dim folder As String = If(Environment.GetEnvironmentVariable("WMI_REPOSITORY"), "wmi")
            If Directory.Exists(folder) Then
                For Each file As String In Directory.GetFiles(folder, "*.xml")
                    Dim root As XElement = XElement.Load(file)
                    Dim names = root.@names.Split(","c).Select(Function(n) n.Trim())
                    If names.Contains(computer, StringComparer.OrdinalIgnoreCase) Then
                        Dim ns As XElement = root.Elements("namespace").FirstOrDefault(Function(n) String.Equals(n.@name, namespacePath, StringComparison.OrdinalIgnoreCase))
                        If ns Is Nothing Then Throw New ManagementException("Invalid namespace")
                        Return ns
                    End If
                Next
            End If
            Throw New Runtime.InteropServices.COMException("The RPC server is unavailable. (Exception from HRESULT: 0x800706BA)", &H800706BA)
        End Function

        ''' <summary>A property's typed value: string, boolean, the integer types, or an array of one.</summary>
        Public Function ReadValue(p As XElement) As Object
            Dim type As String = p.@type
            If type.EndsWith("[]") Then
                If Not p.HasElements Then Return Nothing
                Dim items As List(Of Object) = p.Elements("item").Select(Function(i) Convert(type.TrimEnd("["c, "]"c), i.Value)).ToList()
                Dim result As Array = Array.CreateInstance(ClrType(type.TrimEnd("["c, "]"c)), items.Count)
                For i As Integer = 0 To items.Count - 1
                    result.SetValue(items(i), i)
                Next
                Return result
            End If
            If p.Attribute("value") Is Nothing Then Return Nothing
            Return Convert(type, p.@value)
        End Function

        Private Function ClrType(type As String) As Type
            ' Only strings, booleans and integer types are mapped. The library also returns
            ' real32, real64, char16, datetime and reference properties, which throw "Type
            ' mismatch" here.
            Select Case type.ToLowerInvariant()
                Case "string" : Return GetType(String)
                Case "boolean" : Return GetType(Boolean)
                Case "uint8" : Return GetType(Byte)
                Case "sint8" : Return GetType(SByte)
                Case "uint16" : Return GetType(UInt16)
                Case "sint16" : Return GetType(Int16)
                Case "uint32" : Return GetType(UInt32)
                Case "sint32" : Return GetType(Int32)
                Case "uint64" : Return GetType(UInt64)
                Case "sint64" : Return GetType(Int64)
            End Select
            Throw New ManagementException("Type mismatch")
        End Function

        Private Function Convert(type As String, text As String) As Object
            Return System.Convert.ChangeType(text, ClrType(type), Globalization.CultureInfo.InvariantCulture)
        End Function

    End Module

End Namespace
