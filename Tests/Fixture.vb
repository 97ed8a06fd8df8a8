<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Shared test helpers: the connector stand-in, settings, sample forms and dialogs.</summary>
Module Fixture

    ''' <summary>The connector stand-in, started once on the port of this project's GALRENO.ConnectorURL.</summary>
    Public ReadOnly Connector As UniformConnector.Connector = UniformConnector.Connector.Start(
        New Uri(Setting("GALRENO.ConnectorURL")).Port, Setting("GALRENO.Databaseid"), Setting("GALRENO.UniformUserName"), Setting("GALRENO.UniformPassword"))

    Public Function Setting(ByVal key As String) As String
        Return System.Configuration.ConfigurationSettings.AppSettings(key)
    End Function

    ''' <summary>Hands the Householder sample to the window with one appSetting changed meanwhile.</summary>
    Public Function DeliverWith(ByVal form As MainForm, ByVal key As String, ByVal value As String) As String()
        Dim settings As System.Collections.Specialized.NameValueCollection = System.Configuration.ConfigurationSettings.AppSettings
        Dim old As String = settings(key)
        GetType(System.Collections.Specialized.NameObjectCollectionBase).GetProperty("IsReadOnly", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(settings, False, Nothing)
        settings(key) = value
        Try
            Return Deliver(form, "Householder")
        Finally
            settings(key) = old
        End Try
    End Function

    ''' <summary>A new main window, with the connector running.</summary>
    Public Function NewMainForm() As MainForm
        Assert.NotNull(Connector)
        Dim form As New MainForm()
        form.Show()
        Return form
    End Function

    ''' <summary>Hands a copy of a sample form to the window's gateway; returns the .result lines.</summary>
    Public Function Deliver(ByVal form As MainForm, ByVal sample As String, Optional ByVal xml As String = Nothing) As String()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        System.IO.File.WriteAllText(file, If(xml, System.IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "forms", sample & ".xml"))))
        CType(form.Dgate, DGateClass).Deliver(file)
        Return System.IO.File.ReadAllLines(file & ".result")
    End Function

    ''' <summary>The value of name=value in result lines, or Nothing.</summary>
    Public Function Field(ByVal lines As String(), ByVal name As String) As String
        For Each line As String In lines
            If line.StartsWith(name & "=") Then Return line.Substring(name.Length + 1)
        Next
        Return Nothing
    End Function

    ''' <summary>Runs action on the next dialog that opens during click, then closes it.</summary>
    Public Sub OnDialog(ByVal click As Action, ByVal action As Action(Of Form))
        Dim seen As Boolean = False
        Dim watch As New Timer() With {.Interval = 300}
        AddHandler watch.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       If open.Modal AndAlso Not seen Then
                                           seen = True
                                           watch.Stop()
                                           Try
                                               action(open)
                                           Finally
                                               open.Close()
                                           End Try
                                           Return
                                       End If
                                   Next
                               End Sub
        watch.Start()
        click()
        watch.Stop()
        Assert.True(seen, "no dialog opened")
    End Sub

    ''' <summary>Every string field of a form, such as a message box's text.</summary>
    Public Function FormText(ByVal dialog As Form) As String
        Dim text As String = dialog.Text
        For Each f As Reflection.FieldInfo In dialog.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If f.FieldType Is GetType(String) Then text &= vbLf & CStr(f.GetValue(dialog))
        Next
        Return text
    End Function

    ''' <summary>Raises a protected On... event method of a control.</summary>
    Public Sub Raise(ByVal control As Control, ByVal method As String, ByVal args As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, New Object() {args})
    End Sub

End Module
