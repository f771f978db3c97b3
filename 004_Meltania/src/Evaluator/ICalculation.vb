' Callbacks through which a calculation reports progress, cancellation, errors and completion.
Option Explicit On
Option Strict On

Namespace Evaluator
Friend Interface ICalculation

    Sub UpdateProgressBar()
    Sub CalculationCanceled()

    Sub CalculationError(inErrorMessage As String)

    Sub CalculationCompleted()

End Interface
End Namespace
