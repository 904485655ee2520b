Namespace NLibrary.NControllers
  ''' <summary>Windows updates through the Windows Update API (COM server Microsoft.Update.Session).</summary>
  Public Class ApiUpdate : Inherits Controller

    Public Structure SUpdate
      Public IsInstalled As Boolean
      Public IsHidden As Boolean
    End Structure

    Public Structure SResult
      Public Updates As IList(Of SUpdate)
    End Structure

    ''' <summary>The search job that mGet waits for, Nothing when none runs.</summary>
    Private _job As Object

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    ''' <summary>
    ''' All updates that Windows Update knows for this computer, installed or not, hidden ones included.
    ''' Throws OperationCanceledException when mCancel stopped the search.
    ''' </summary>
    Public Function mGet() As SResult
      Dim lSearcher As Object = CreateObject("Microsoft.Update.Session").CreateUpdateSearcher()
      Dim lJob As Object = lSearcher.BeginSearch("IsHidden=0 or IsHidden=1", Nothing, Nothing)
      _job = lJob
      Try
        Do Until lJob.IsCompleted
          Threading.Thread.Sleep(100)
        Loop
      Finally
        _job = Nothing
      End Try
      Dim lResult As Object = lSearcher.EndSearch(lJob)
      ' OperationResultCode 5: the search was aborted.
      If lResult.ResultCode = 5 Then Throw New OperationCanceledException("The update search was cancelled.")

      Dim lUpdates As New List(Of SUpdate)
      For Each lUpdate As Object In lResult.Updates
        lUpdates.Add(New SUpdate With {.IsInstalled = lUpdate.IsInstalled, .IsHidden = lUpdate.IsHidden})
      Next
      Return New SResult With {.Updates = lUpdates}
    End Function

    ''' <summary>Stops a search that mGet runs; does nothing when none runs.</summary>
    Public Sub mCancel()
      Dim lJob As Object = _job
      If lJob IsNot Nothing Then lJob.RequestAbort()
    End Sub

  End Class
End Namespace
