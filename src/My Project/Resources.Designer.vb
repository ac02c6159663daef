Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("VM40MDB.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property strAcceleration() As String
            Get
                Return ResourceManager.GetString("strAcceleration", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCalibrationDate() As String
            Get
                Return ResourceManager.GetString("strCalibrationDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCheckingForVM40() As String
            Get
                Return ResourceManager.GetString("strCheckingForVM40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConnectionLost() As String
            Get
                Return ResourceManager.GetString("strConnectionLost", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDate() As String
            Get
                Return ResourceManager.GetString("strDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDetailsOf() As String
            Get
                Return ResourceManager.GetString("strDetailsOf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDeviceSerialnumber() As String
            Get
                Return ResourceManager.GetString("strDeviceSerialnumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strExceptionRunningComPorts() As String
            Get
                Return ResourceManager.GetString("strExceptionRunningComPorts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strExeptionWhileLoadingHeadDate() As String
            Get
                Return ResourceManager.GetString("strExeptionWhileLoadingHeadDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFile() As String
            Get
                Return ResourceManager.GetString("strFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFrequency() As String
            Get
                Return ResourceManager.GetString("strFrequency", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFrequencyRange() As String
            Get
                Return ResourceManager.GetString("strFrequencyRange", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strHeadFilesOF() As String
            Get
                Return ResourceManager.GetString("strHeadFilesOF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strLoadingHeadFiles() As String
            Get
                Return ResourceManager.GetString("strLoadingHeadFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strLoadingMeasurements() As String
            Get
                Return ResourceManager.GetString("strLoadingMeasurements", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strMeasurements() As String
            Get
                Return ResourceManager.GetString("strMeasurements", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strMesurementMethod() As String
            Get
                Return ResourceManager.GetString("strMesurementMethod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strNo() As String
            Get
                Return ResourceManager.GetString("strNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strNoData() As String
            Get
                Return ResourceManager.GetString("strNoData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strNoVM40Present() As String
            Get
                Return ResourceManager.GetString("strNoVM40Present", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strOpenReportError() As String
            Get
                Return ResourceManager.GetString("strOpenReportError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strPeriode() As String
            Get
                Return ResourceManager.GetString("strPeriode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strPleaseWait() As String
            Get
                Return ResourceManager.GetString("strPleaseWait", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strProcessingHeadFiles() As String
            Get
                Return ResourceManager.GetString("strProcessingHeadFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strProcessingMeasurementData() As String
            Get
                Return ResourceManager.GetString("strProcessingMeasurementData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strReportGenerated() As String
            Get
                Return ResourceManager.GetString("strReportGenerated", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strSerialNumber() As String
            Get
                Return ResourceManager.GetString("strSerialNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strSettings() As String
            Get
                Return ResourceManager.GetString("strSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strStoringHeadFiles() As String
            Get
                Return ResourceManager.GetString("strStoringHeadFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strStoringMeasurementData() As String
            Get
                Return ResourceManager.GetString("strStoringMeasurementData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strTime() As String
            Get
                Return ResourceManager.GetString("strTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strTriggerEvent() As String
            Get
                Return ResourceManager.GetString("strTriggerEvent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strTriggermode() As String
            Get
                Return ResourceManager.GetString("strTriggermode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strUnit() As String
            Get
                Return ResourceManager.GetString("strUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strValue() As String
            Get
                Return ResourceManager.GetString("strValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strVelocity() As String
            Get
                Return ResourceManager.GetString("strVelocity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strXAxis() As String
            Get
                Return ResourceManager.GetString("strXAxis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strYAxis() As String
            Get
                Return ResourceManager.GetString("strYAxis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strZAxis() As String
            Get
                Return ResourceManager.GetString("strZAxis", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
