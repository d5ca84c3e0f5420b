' Stand-in for DevExpress: PLinqInstantFeedbackSource, a component the console's designer creates.
Namespace Data.PLinq
    Public Class PLinqInstantFeedbackSource
        Inherits System.ComponentModel.Component
    End Class
End Namespace
