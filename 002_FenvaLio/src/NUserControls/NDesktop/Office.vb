' A desktop user control that shows which Office installations provide Access, Excel and Word, one
' label for each application. On load, and only outside the designer, it creates an Office
' controller from the hosting form and runs the three updaters. The refresh button runs them
' again. The updaters are handed to the inherited mStart as ThreadStart delegates and share only
' the controller. Each one queries the controller itself and writes only its own label, so none
' depends on another's result.
Imports System.Threading
Imports BRIGHT_Framework_Lib_Log

Namespace NUserControls.NDesktop
Public Class Office : Inherits BaseControl

    ''' <summary>
    ''' The field is set only in hOnControlLoad at runtime, and all three updaters read it, so any
    ''' update must come after load.
    ''' </summary>
    Private _controllerOffice As NLibrary.NControllers.Office

    Protected Overrides Sub hOnControlLoad(iSender As Object, iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)

        ' In the designer no controller is built and no query runs.
        If (Not DesignMode) Then
            _controllerOffice = New NLibrary.NControllers.Office(pForm)
            mUpdate()
        End If
    End Sub

    Private Sub hOnSystemOfficeRefresh(iSender As Object, iEventArgs As EventArgs) Handles wBtnSystemOfficeRefresh.Click
        mUpdate()
    End Sub


    Private Sub mUpdate()
        ' The delegates are passed in Access, Excel, Word order, but no updater relies on that
        ' order.
        mStart(New ThreadStart() {AddressOf mUpdateAccess,
                                  AddressOf mUpdateExcel,
                                  AddressOf mUpdateWord})
    End Sub

    Private Sub mUpdateAccess()
        ' Any exception from the query or the string building replaces "Loading.." with "Failed"
        ' and is logged, not rethrown.
        Try
            'Set wait state
            mSetLabel(wLblSystemOfficeAccessValue, "Loading..", Nothing)

            Dim lAccessVersions As String = ""

            'Get all
            Dim lOffices = _controllerOffice.mGetAll(True)

            For Each lOffice In lOffices
                If lOffice.pApplications.ContainsKey(NLibrary.NEnums.EOfficeApplication.ACCESS) Then
                    ' A separator is added only before the second and later matches. For example,
                    ' installations A (Access, Excel) and B (Excel) give Access "A" and Excel "A,
                    ' B". With no match the label is set to an empty string.
                    lAccessVersions &= If(lAccessVersions.Length > 0, ", ", "")
                    lAccessVersions &= lOffice.ToString
                End If
            Next

            mSetLabel(wLblSystemOfficeAccessValue, lAccessVersions, Nothing)
        Catch ex As Exception
            'Set error state
            mSetLabel(wLblSystemOfficeAccessValue, "Failed", Nothing)
            'Log
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, ex)
        End Try
    End Sub

    Private Sub mUpdateExcel()
        Try
            'Set wait state
            mSetLabel(wLblSystemOfficeExcelValue, "Loading..", Nothing)

            Dim lExcelVersions As String = ""

            'Get excel
            Dim lOffices = _controllerOffice.mGetAll(True)

            For Each lOffice In lOffices
                If lOffice.pApplications.ContainsKey(NLibrary.NEnums.EOfficeApplication.EXCEL) Then
                    ' Any() on a String tests for at least one character, so this equals the
                    ' Length check in mUpdateAccess.
                    lExcelVersions &= If(lExcelVersions.Any(), ", ", "")
                    lExcelVersions &= lOffice.ToString
                End If
            Next

            mSetLabel(wLblSystemOfficeExcelValue, lExcelVersions, Nothing)
        Catch ex As Exception
            'Set error state
            mSetLabel(wLblSystemOfficeExcelValue, "Failed", Nothing)
            'Log
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, ex)
        End Try
    End Sub

    Private Sub mUpdateWord()
        Try
            'Set wait state
            mSetLabel(wLblSystemOfficeWordValue, "Loading..", Nothing)

            Dim lWordVersions As String = ""

            'Get word
            Dim lOffices As IList(Of NLibrary.NModels.Office) = _controllerOffice.mGetAll(True)

            For Each lOffice In lOffices
                If lOffice.pApplications.ContainsKey(NLibrary.NEnums.EOfficeApplication.WORD) Then
                    lWordVersions &= If(lWordVersions.Any(), ", ", "")
                    lWordVersions &= lOffice.ToString
                End If
            Next

            mSetLabel(wLblSystemOfficeWordValue, lWordVersions, Nothing)
        Catch ex As Exception
            'Set error state
            mSetLabel(wLblSystemOfficeWordValue, "Failed", Nothing)
            'Log
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, ex)
        End Try
    End Sub

End Class
End Namespace
