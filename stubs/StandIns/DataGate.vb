' Stand-in for the DataGate gateway's COM library (there is no COM here).
' It plays the gateway's part: each form XML file dropped into the folder named by the
' environment variable DATAGATE_FOLDER (default: "inbox" beside the program) is handed to the
' program once through DataRead, and what came back is written beside it as <file>.result.
Namespace DataGate

    Public Enum DGateRequest
        Read
        Write
    End Enum

    Public Enum DGateResult
        DGATE_SUCCESS = 0
        Succeeded = DGATE_SUCCESS
        DGATE_ERROR = 1
        Failed = 2
        Rejected = 3
        Fatal = 4
    End Enum

    ''' <summary>A submitted form: its XML text and its fields, one for each leaf element.</summary>
    Public Class DGXML
        Private ReadOnly m_XML As String
        Private ReadOnly m_Names As New List(Of String)
        Private ReadOnly m_Values As New List(Of String)

        Public Sub New(ByVal xml As String)
            m_XML = xml
            Dim doc As New XmlDocument()
            Try
                doc.LoadXml(xml)
            Catch ex As XmlException
                Return ' a form that is not XML has no fields
            End Try
            For Each node As XmlNode In doc.SelectNodes("//*[not(*)]")
                m_Names.Add(node.Name)
                m_Values.Add(node.InnerText)
            Next
        End Sub

        Public ReadOnly Property XML() As String
            Get
                Return m_XML
            End Get
        End Property

        Friend ReadOnly Property Names() As List(Of String)
            Get
                Return m_Names
            End Get
        End Property

        ''' <summary>The index of the first field with this name; a new field is added when there is none.</summary>
        Public Function ElementID(ByVal name As String) As Integer
            If Not m_Names.Contains(name) Then
                m_Names.Add(name)
                m_Values.Add("")
            End If
            Return m_Names.IndexOf(name)
        End Function

        Public Property Values(ByVal index As Integer) As String
            Get
                Return m_Values(index)
            End Get
            Set(ByVal value As String)
                m_Values(index) = value
            End Set
        End Property
    End Class

    Public Interface DGate
        Event DataRead(ByRef DGXML As DGXML, ByVal Request As DGateRequest, ByRef Result As DGateResult)
        Event DataWrite(ByVal DGXML As DGXML, ByVal Request As DGateRequest, ByRef Result As DGateResult)
        Property ProductName() As String
        Property ProgramName() As String
        Property CompanyName() As String
        Property ProgramVersionMajor() As Short
        Property ProgramVersionMinor() As Short
    End Interface

    Public Class DGateClass
        Implements DGate

        Public Event DataRead(ByRef DGXML As DGXML, ByVal Request As DGateRequest, ByRef Result As DGateResult) Implements DGate.DataRead
        Public Event DataWrite(ByVal DGXML As DGXML, ByVal Request As DGateRequest, ByRef Result As DGateResult) Implements DGate.DataWrite
        Public Property ProductName() As String Implements DGate.ProductName
        Public Property ProgramName() As String Implements DGate.ProgramName
        Public Property CompanyName() As String Implements DGate.CompanyName
        Public Property ProgramVersionMajor() As Short Implements DGate.ProgramVersionMajor
        Public Property ProgramVersionMinor() As Short Implements DGate.ProgramVersionMinor

        Private WithEvents m_Timer As New Timer()

        ''' <summary>Starts watching the folder on the thread that creates the gateway.</summary>
        Public Sub New()
            m_Timer.Interval = 1000
            m_Timer.Start()
        End Sub

        Public Shared ReadOnly Property Folder() As String
            Get
                Dim name As String = Environment.GetEnvironmentVariable("DATAGATE_FOLDER")
                If String.IsNullOrEmpty(name) Then name = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "inbox")
                Return name
            End Get
        End Property

        Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
            If Not Directory.Exists(Folder) Then Return
            For Each file As String In Directory.GetFiles(Folder, "*.xml")
                If Not System.IO.File.Exists(file & ".result") Then Deliver(file)
            Next
        End Sub

        ''' <summary>Raises DataRead for the form in this file and writes the result and every
        ''' field to the file's .result file. The result starts as DGATE_ERROR.</summary>
        Public Function Deliver(ByVal file As String) As DGateResult
            Dim result As DGateResult = DGateResult.DGATE_ERROR
            Dim form As New DGXML(System.IO.File.ReadAllText(file))
            RaiseEvent DataRead(form, DGateRequest.Read, result)
            Dim lines As New List(Of String) From {"Result=" & result.ToString()}
            For i As Integer = 0 To form.Names.Count - 1
                lines.Add(form.Names(i) & "=" & form.Values(i))
            Next
            System.IO.File.WriteAllLines(file & ".result", lines.ToArray())
            Return result
        End Function
    End Class

End Namespace
