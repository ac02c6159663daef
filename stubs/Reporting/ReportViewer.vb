' Stand-in for the ReportViewer control (Microsoft.Reporting.WinForms), which no registry serves for
' net48 here. A plain renderer with only the members that VM40MDB uses: RefreshReport reads the report
' definition (.rdlc) that ReportEmbeddedResource names from the program's assembly, raises
' SubreportProcessing for each subreport with its data set names, and shows as plain text the report's
' texts with the parameter values filled in and the rows that each data source received.
' Expressions understood: literals, "quoted" & Parameters!Name.Value & Fields!Name.Value, and one
' comparison with = or <>; tables honour their Filters (Equal, NotEqual, In) and Hidden.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Microsoft.Reporting.WinForms

    Public Delegate Sub SubreportProcessingEventHandler(sender As Object, e As SubreportProcessingEventArgs)

    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly txtReport As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both,
                                                        .WordWrap = False, .Dock = DockStyle.Fill, .BackColor = Drawing.Color.White}

        Public ReadOnly Property LocalReport As New LocalReport
        ''' <summary>
        ''' This is only stored: the stub shows no toolbar at all, where the real viewer shows one
        ''' with a refresh button.
        ''' </summary>
        Public Property ShowRefreshButton As Boolean = True

        Public Sub New()
            Controls.Add(txtReport)
        End Sub

        Public Sub RefreshReport()
            ' The report renders at once on the calling thread, whereas the real viewer processes
            ' the report in the background and raises RenderingComplete.
            txtReport.Text = LocalReport.Render().Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Sub
    End Class

    Public Class LocalReport
        Private strResource As String
        Private asmReport As Assembly
        Private ReadOnly dicParameters As New Dictionary(Of String, String)

        Public Event SubreportProcessing As SubreportProcessingEventHandler
        Public Property DisplayName As String = ""
        ''' <summary>
        ''' This is only stored: images are written as their value in brackets and never loaded.
        ''' </summary>
        Public Property EnableExternalImages As Boolean

        ' The definition is read from the assembly that names it, as the real viewer does.
        Public Property ReportEmbeddedResource As String
            Get
                Return strResource
            End Get
            <MethodImpl(MethodImplOptions.NoInlining)>
            Set(value As String)
                strResource = value
                asmReport = Assembly.GetCallingAssembly()
            End Set
        End Property

        Private Function LoadDefinition(name As String) As XElement
            Dim stream = If(asmReport Is Nothing OrElse name Is Nothing, Nothing, asmReport.GetManifestResourceStream(name))
            If stream Is Nothing Then Throw New InvalidOperationException("The report definition for report '" & DisplayName & "' has not been specified.")
            Using stream
                Return XElement.Load(stream)
            End Using
        End Function

        Private Shared Function Children(parent As XElement, name As String) As IEnumerable(Of XElement)
            If parent Is Nothing Then Return Enumerable.Empty(Of XElement)()
            Return parent.Elements().Where(Function(x) x.Name.LocalName = name)
        End Function

        Private Shared Function Child(parent As XElement, name As String) As XElement
            Return Children(parent, name).FirstOrDefault()
        End Function

        Private Shared Function Path(parent As XElement, ParamArray names As String()) As IEnumerable(Of XElement)
            Dim items As IEnumerable(Of XElement) = {parent}
            For Each name As String In names
                Dim n As String = name
                items = items.SelectMany(Function(x) Children(x, n))
            Next
            Return items
        End Function

        ' A parameter that the definition does not declare is refused.
        Public Sub SetParameters(parameters As IEnumerable(Of ReportParameter))
            Dim declared = Path(LoadDefinition(strResource), "ReportParameters", "ReportParameter").Select(Function(x) x.Attribute("Name").Value).ToList()
            For Each p As ReportParameter In parameters
                If Not declared.Contains(p.Name) Then Throw New ArgumentException("An attempt was made to set a report parameter '" & p.Name & "' that is not defined in this report.")
                dicParameters(p.Name) = String.Join(vbLf, p.Values.Cast(Of String)())
            Next
        End Sub

        Friend Function Render() As String
            Dim sb As New StringBuilder
            Try
                sb.AppendLine(DisplayName)
                ' The main report gets no data sources, so its tables print only rows that read no
                ' Fields. The real LocalReport hands them the data in its DataSources.
                RenderReport(LoadDefinition(strResource), dicParameters, Nothing, sb)
            Catch ex As Exception
                sb.AppendLine(ex.Message)
            End Try
            Return sb.ToString()
        End Function

        Private Sub RenderReport(report As XElement, prms As Dictionary(Of String, String), sources As IList(Of ReportDataSource), sb As StringBuilder)
            For Each items As XElement In report.Descendants().Where(Function(x) x.Name.LocalName = "ReportItems" AndAlso
                                                                        Not x.Ancestors().Any(Function(a) a.Name.LocalName = "ReportItems"))
                RenderItems(items, prms, sources, sb)
            Next
        End Sub

        Private Sub RenderItems(items As XElement, prms As Dictionary(Of String, String), sources As IList(Of ReportDataSource), sb As StringBuilder)
            For Each item As XElement In items.Elements()
                If Evaluate(Path(item, "Visibility", "Hidden").Select(Function(x) x.Value).FirstOrDefault(), prms, Nothing) = "True" Then Continue For
                Select Case item.Name.LocalName
                    Case "Textbox"
                        sb.AppendLine(TextOf(item, prms, Nothing))
                    Case "Image"
                        sb.AppendLine("[" & Evaluate(Child(item, "Value")?.Value, prms, Nothing) & "]")
                    Case "Rectangle"
                        RenderItems(Child(item, "ReportItems"), prms, sources, sb)
                    Case "Tablix"
                        RenderTable(item, prms, sources, sb)
                    Case "Subreport"
                        RenderSubreport(item, prms, sb)
                End Select
            Next
        End Sub

        Private Function TextOf(textbox As XElement, prms As Dictionary(Of String, String), row As Object) As String
            Dim format As String = textbox.Descendants().Where(Function(x) x.Name.LocalName = "Format").Select(Function(x) x.Value).FirstOrDefault()
            Return String.Join(" ", textbox.Descendants().Where(Function(x) x.Name.LocalName = "Value").Select(Function(x) Evaluate(x.Value, prms, row, format)))
        End Function

        ' Header rows once, rows that read Fields once for each data row that passes the filters.
        Private Sub RenderTable(table As XElement, prms As Dictionary(Of String, String), sources As IList(Of ReportDataSource), sb As StringBuilder)
            Dim source = If(sources, New List(Of ReportDataSource)).FirstOrDefault(Function(s) s.Name = Child(table, "DataSetName")?.Value)
            Dim rows As New List(Of Object)
            If source IsNot Nothing AndAlso source.Value IsNot Nothing Then
                Dim data As Object = If(TypeOf source.Value Is DataTable, CType(source.Value, DataTable).DefaultView, source.Value)
                rows.AddRange(CType(data, IEnumerable).Cast(Of Object)())
            End If
            For Each filter As XElement In Path(table, "Filters", "Filter")
                Dim expr As String = Child(filter, "FilterExpression").Value
                Dim op As String = Child(filter, "Operator").Value
                Dim values = Path(filter, "FilterValues", "FilterValue").Select(Function(x) Evaluate(x.Value, prms, Nothing)).ToList()
                ' Any operator other than NotEqual is taken as a match against the listed values,
                ' so operators such as GreaterThan or Like act as Equal here, unlike the real
                ' viewer.
                rows = rows.Where(Function(r) values.Contains(Evaluate(expr, prms, r)) = (op <> "NotEqual")).ToList()
            Next
            ' Grouping and sorting of the table are not applied: data rows come out in the
            ' source's order, one line per row.
            For Each tablixRow As XElement In Path(table, "TablixBody", "TablixRows", "TablixRow")
                Dim cells = tablixRow.Descendants().Where(Function(x) x.Name.LocalName = "Textbox").ToList()
                If tablixRow.ToString().Contains("Fields!") Then
                    For Each r As Object In rows
                        sb.AppendLine(String.Join(" | ", cells.Select(Function(c) TextOf(c, prms, r))))
                    Next
                Else
                    sb.AppendLine(String.Join(" | ", cells.Select(Function(c) TextOf(c, prms, Nothing))))
                End If
            Next
        End Sub

        ' The subreport's definition is read beside the main one; the program hands in its data.
        Private Sub RenderSubreport(subreport As XElement, prms As Dictionary(Of String, String), sb As StringBuilder)
            Dim strName As String = Child(subreport, "ReportName").Value
            Dim strPrefix As String = strResource.Substring(0, strResource.LastIndexOf("."c, strResource.Length - 6) + 1)
            Dim definition As XElement = LoadDefinition(strPrefix & strName & ".rdlc")
            Dim subPrms As New Dictionary(Of String, String)
            For Each p As XElement In Path(subreport, "Parameters", "Parameter")
                subPrms(p.Attribute("Name").Value) = Evaluate(Child(p, "Value").Value, prms, Nothing)
            Next
            Dim names = Path(definition, "DataSets", "DataSet").Select(Function(x) x.Attribute("Name").Value).ToList()
            Dim e As New SubreportProcessingEventArgs(strName, names)
            RaiseEvent SubreportProcessing(Me, e)
            RenderReport(definition, subPrms, e.DataSources, sb)
        End Sub

        Private Shared ReadOnly rxToken As New Regex("""((?:[^""]|"""")*)""|(Parameters|Fields)!(\w+)\.Value|<>|=|&")

        Private Function Evaluate(expr As String, prms As Dictionary(Of String, String), row As Object, Optional format As String = Nothing) As String
            If expr Is Nothing Then Return ""
            If Not expr.StartsWith("=") Then Return expr
            Dim parts As New List(Of String) From {""}
            Dim op As String = Nothing
            For Each m As Match In rxToken.Matches(expr.Substring(1))
                Select Case True
                    Case m.Value = "=" OrElse m.Value = "<>"
                        op = m.Value
                        parts.Add("")
                    Case m.Groups(1).Success
                        parts(parts.Count - 1) &= m.Groups(1).Value.Replace("""""", """")
                    Case m.Groups(2).Value = "Parameters"
                        Dim value As String = Nothing
                        prms.TryGetValue(m.Groups(3).Value, value)
                        parts(parts.Count - 1) &= value
                    Case m.Groups(2).Value = "Fields" AndAlso row IsNot Nothing
                        Dim value As Object = TypeDescriptor.GetProperties(row)(m.Groups(3).Value)?.GetValue(row)
                        If TypeOf value Is IFormattable AndAlso Not String.IsNullOrEmpty(format) Then
                            parts(parts.Count - 1) &= CType(value, IFormattable).ToString(format, Nothing)
                        Else
                            parts(parts.Count - 1) &= Convert.ToString(value)
                        End If
                End Select
            Next
            If op Is Nothing Then Return parts(0)
            Return ((parts(0) = parts(1)) = (op = "=")).ToString()
        End Function
    End Class

    Public Class ReportParameter
        Public Property Name As String
        Public ReadOnly Property Values As New Collections.Specialized.StringCollection

        Public Sub New(name As String, value As String)
            Me.Name = name
            Values.Add(value)
        End Sub
    End Class

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class SubreportProcessingEventArgs
        Inherits EventArgs

        Public ReadOnly Property ReportPath As String
        Public ReadOnly Property DataSourceNames As IList(Of String)
        Public ReadOnly Property DataSources As New List(Of ReportDataSource)

        Friend Sub New(path As String, names As IList(Of String))
            ReportPath = path
            DataSourceNames = names
        End Sub
    End Class

End Namespace
