' Pairs a condition with its outcome, and Result defaults to Match, whose value is zero.
Namespace Definitions
<Serializable()> Public Class ConditionResultClass
  Enum ResultType
    Match = 0
    NoMatch = 1
    MatchError = 2
  End Enum

  Public Result As ResultType
  Public Condition As ConditionClass
End Class
End Namespace
