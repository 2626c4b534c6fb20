' A form that shows and converts the performance curve rows stored for one sizing record. A caller
' sets the sizing ID through the write-only properties before showing the form. Load reads that
' sizing's curve rows and sets the English radio from their stored unit label, with a loading flag
' holding back the conversion handler meanwhile. The view button loads the same rows as a table,
' fills in unit-label columns looked up from ID columns, and passes the table to a report preview.
' Toggling the unit radio converts and saves the stored power of every curve row.
Imports System.Data.SqlClient
Imports SelbeBex.GardeLia


Public Class frmPowerCurve
    Dim mMinScaleP, mMaxScaleP, mMinScaleF, mMaxScaleF As Decimal
    Dim sUOM As String = ""
    Dim sVolumeUOM As String = ""
    Dim mSizingID As Integer = 0
    ''' <summary>
    ''' A cursor over the retrieved curve rows, read with EOF and MoveNext. Load and each unit
    ''' toggle reload it; the view button only uses it to fetch a separate DataTable.
    ''' </summary>
    Dim clsSizingCurve As New clstblSizingPerformanceCurve
    ''' <summary>
    ''' True only during Load, so that setting rdoEnglish there does not run the conversion-and-save
    ''' loop.
    ''' </summary>
    Dim ImLoading As Boolean = False

#Region "Properties"
    ''' <summary>
    ''' Must be set before the form loads, because Load and the handlers read mSizingID. It defaults
    ''' to 0.
    ''' </summary>
    Public WriteOnly Property SizingID() As Integer
        Set(ByVal value As Integer)
            mSizingID = value
        End Set
    End Property

    Public WriteOnly Property MinScaleP() As Decimal
        Set(ByVal value As Decimal)
            mMinScaleP = value
        End Set
    End Property

    Public WriteOnly Property MaxScaleP() As Decimal
        Set(ByVal value As Decimal)
            mMaxScaleP = value
        End Set
    End Property

    Public WriteOnly Property MinScaleF() As Decimal
        Set(ByVal value As Decimal)
            mMinScaleF = value
        End Set
    End Property

    Public WriteOnly Property MaxScaleF() As Decimal
        Set(ByVal value As Decimal)
            mMaxScaleF = value
        End Set
    End Property

    Public WriteOnly Property UOM() As String
        Set(ByVal value As String)
            sUOM = value
        End Set
    End Property

    Public WriteOnly Property VolumeUOM() As String
        Set(ByVal value As String)
            sVolumeUOM = value
        End Set
    End Property
#End Region
    Private Sub frmPowerCurve_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ImLoading = True
        clsSizingCurve.RetrieveBySizing(mSizingID, 0)
        ' Any stored label other than "English" leaves the English radio unchecked.
        If clsSizingCurve.UOM = "English" Then
            rdoEnglish.Checked = True
        Else
            rdoEnglish.Checked = False
        End If

        rdoFLow.Checked = True
        ImLoading = False
    End Sub
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        ' Adding a column by name alone creates a String column, so each label column below holds
        ' text.
        Dim dt As DataTable = clsSizingCurve.RetrieveDTBySizing(mSizingID, 0)
        dt.Columns.Add("P1UOM")
        dt.Columns.Add("P2UOM")
        dt.Columns.Add("T1UOM")
        dt.Columns.Add("ElevUOM")
        dt.Columns.Add("APUOM")
        dt.Columns.Add("CWUOM")
        dt.Columns.Add("FlowUOM")
        dt.Columns.Add("PowerUOM")

        Dim dtPUOM As DataTable = GetPressureUOMDT()
        Dim dtTUOM As DataTable = GetTempuratureUOMDT()
        Dim dtVUOM As DataTable = GetVolumeUOMDT()
        Dim dtPowerUOM As DataTable = GetHPUOMDT()
        ' A label column stays DBNull when its ID matches no lookup row. If several rows match,
        ' the last one wins.
        For Each drS As DataRow In dt.Rows
            For Each drP As DataRow In dtPUOM.Rows
                If drS("InletpresUOM") = drP("ID") Then
                    drS("P1UOM") = drP("UOM")
                    ' Type 1 appends "A" and any other value appends "G", so a label "psi" with
                    ' type 1 becomes "psiA".
                    If drS("InletPresType") = 1 Then
                        drS("P1UOM") = drS("P1UOM") & "A"
                    Else
                        drS("P1UOM") = drS("P1UOM") & "G"
                    End If
                End If
                If drS("DischgpresUOM") = drP("ID") Then
                    drS("P2UOM") = drP("UOM")
                    If drS("DischgPresType") = 1 Then
                        drS("P2UOM") = drS("P2UOM") & "A"
                    Else
                        drS("P2UOM") = drS("P2UOM") & "G"
                    End If
                End If
                If drS("AtmPresUOM") = drP("ID") Then
                    drS("APUOM") = drP("UOM")
                End If
            Next
            For Each drT As DataRow In dtTUOM.Rows
                If drT("ID") = drS("InletTempUOM") Then drS("T1UOM") = drT("UOM")
                If drT("ID") = drS("CoolingWaterTempUOM") Then drS("CWUOM") = drT("UOM")
            Next
            ' Elevation has no lookup table: 1 gives Feet and every other value gives Meters.
            If drS("ElevationUOM") = 1 Then
                drS("ElevUOM") = "Feet"
            Else
                drS("ElevUOM") = "Meters"
            End If
            For Each dr As DataRow In dtPowerUOM.Rows
                If dr("ID") = drS("RequiredHPUOM") Then
                    drS("PowerUOM") = dr("UOM")
                End If
            Next
            For Each dr As DataRow In dtVUOM.Rows
                If dr("ID") = drS("ActInletVolumeUOM") Then
                    drS("FlowUOM") = dr("UOM")
                End If
            Next
        Next
        ' Marks the filled-in values as unchanged before the table goes to the report.
        dt.AcceptChanges()
        Dim PrintReport As New FlowCurve()
        GenerateCrystalReports(PrintReport, "PowerCurve", dt, "", Nothing, "", Nothing, "", Nothing, "Preview")
    End Sub

    Private Sub rdoEnglish_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEnglish.CheckedChanged
        ' This handler also fires when the radio is cleared, so it covers both directions of
        ' conversion.
        If ImLoading = True Then Exit Sub
        Dim iFromUnits As Integer = 0
        Dim iToUnits As Integer = 0

        ' Units 1 and 2 pair with the labels set below: 1 is saved as "English" and 2 as "Metric".
        If rdoEnglish.Checked = True Then
            iFromUnits = 2
            iToUnits = 1
        Else
            iFromUnits = 1
            iToUnits = 2
        End If
        ' Every curve row of this sizing is read again, converted and saved, so each toggle
        ' rewrites all stored power values from the values stored by the last one.
        clsSizingCurve.RetrieveBySizing(mSizingID, 0)
        Do While clsSizingCurve.EOF = False
            ' The stored power is converted in place, so the value always follows the unit
            ' currently saved with the row.
            clsSizingCurve.Power = PowerConvert(clsSizingCurve.Power, iFromUnits, iToUnits)
            If iToUnits = 1 Then
                clsSizingCurve.UOM = "English"
            Else
                clsSizingCurve.UOM = "Metric"
            End If
            clsSizingCurve.Save()

            clsSizingCurve.MoveNext()
        Loop

    End Sub

    Private Sub rdoPower_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPower.CheckedChanged
        ' The unit group is visible only while the power option is selected.
        If rdoPower.Checked = True Then
            grpUnits.Visible = True
        Else
            grpUnits.Visible = False
        End If
    End Sub

End Class
