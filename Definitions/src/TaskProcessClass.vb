' Groups a job, its current and previous task, and the process record being created for them.
Namespace Definitions
Public Class TaskProcessClass
    Public Active As Boolean = True
    Public Job As JobClass
    Public Task As TaskClass
    Public PrevTask As TaskClass
    Public VCProcess As VCTaskProcessClass 'Used when creating a new VCTaskProcess
    ''' <summary>
    ''' Job and Task must be set before calling, or reading their Id fails; any earlier VCProcess is
    ''' replaced.
    ''' </summary>
    Public Sub Init()
        With Me
            'Create new VCTaskProcess
            .VCProcess = New VCTaskProcessClass
            .VCProcess.JobId = .Job.Id
            .VCProcess.TaskId = .Task.Id
        End With
    End Sub
End Class
End Namespace
