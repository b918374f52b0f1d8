' Holds a set-level outcome, and Result starts as MatchError until it is set.
Namespace Definitions
<Serializable()> Public Class ConditionSetResultClass
  Enum ResultType
    MatchAll = 0
    MatchAny = 1
    MatchNone = 2
    MatchError = 3
  End Enum

  Public Result As ResultType = ResultType.MatchError
End Class
End Namespace
