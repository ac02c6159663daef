'''<summary>
'''The typed data set of the database, in its plainest form: the Measurements table that
'''MeasurementsTableAdapter fills and updates.
'''</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class VM40MDBDataSet
    Inherits Global.System.Data.DataSet

    Private ReadOnly tableMeasurements As MeasurementsDataTable = New MeasurementsDataTable()

    Public Sub New()
        MyBase.New
        Me.DataSetName = "VM40MDBDataSet"
        Me.Tables.Add(Me.tableMeasurements)
    End Sub

    Public ReadOnly Property Measurements() As MeasurementsDataTable
        Get
            Return Me.tableMeasurements
        End Get
    End Property

    '''<summary>
    '''Columns in the order of the Measurements table, which the code reads by position.
    '''</summary>
    Partial Public Class MeasurementsDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("Measurements")
            Dim columnID As Global.System.Data.DataColumn = Me.Columns.Add("ID", GetType(Integer))
            columnID.AutoIncrement = true
            columnID.AutoIncrementSeed = -1
            columnID.AutoIncrementStep = -1
            Me.Columns.Add("DatasetID", GetType(Integer))
            Me.Columns.Add("Date", GetType(Date))
            Me.Columns.Add("XValue", GetType(Double))
            Me.Columns.Add("YValue", GetType(Double))
            Me.Columns.Add("ZValue", GetType(Double))
            Me.Columns.Add("Unit", GetType(String))
            Me.Columns.Add("Frequency", GetType(Integer))
            Me.Columns.Add("TriggerEvent", GetType(String))
            Me.Columns.Add("Vektor", GetType(Boolean))
            Me.PrimaryKey = New Global.System.Data.DataColumn() {columnID}
        End Sub
    End Class
End Class
