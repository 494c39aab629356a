Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives a Form1 as a user does: pumps its messages, and closes each message box the form opens,
''' keeping the box's text in Messages.
''' </summary>
Public Class FormDriver
    Implements IDisposable

    Public ReadOnly Form As Form1
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly closer As New Timer With {.Interval = 50}

    Public Sub New()
        Form = New Form1()
        AddHandler closer.Tick, AddressOf CloseMessageBoxes
        closer.Start()
        Form.Show()
        Pump(200)
    End Sub

    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim text = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(open)))
                open.Close()
            End If
        Next
    End Sub

    ''' <summary>Processes the form's messages for the given time.</summary>
    Public Sub Pump(milliseconds As Integer)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Processes the form's messages until the condition holds; false after the timeout.</summary>
    Public Function PumpUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim until = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Stop()
        closer.Dispose()
        If Form.SerialPort1.IsOpen Then Form.SerialPort1.Close()
        Form.Close()
        Form.Dispose()
    End Sub
End Class
