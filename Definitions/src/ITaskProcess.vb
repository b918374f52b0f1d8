' Declares task operations Run, EndProcess and TimeOut, whose signature matches TimerCallback.
Namespace Definitions
Public Interface ITaskProcess


        Sub Run()

        Sub TimeOut(ByVal state As Object)

        Sub EndProcess()

End Interface
End Namespace
