' Stand-in for the payment processor (see Program.vb): a billing service, so every payment is
' declined, unless a test's own call to /standin/approve-payments has switched it to approve.
Imports AutoETagLite.BelleRio

Module Payments
    Public Approve As Boolean = False

    Public Function Handle(ByVal op As XElement) As Object
        Log("ProcessPayment " & Arg(op, "PaymentMethod") & " " & Arg(op, "PaymentAmount") & " for " & Arg(op, "PaymentIsFor") &
            " POD " & Arg(op, "PODCar") & "/" & Arg(op, "PODMC") & " REG " & Arg(op, "REG") & " XFER " & Arg(op, "XFER") & " ELT " & Arg(op, "ELT"))
        If Approve Then
            Dim number As Long = Data.NextNumber("TRANS")
            Return New PF_Results With {.Overview_TransactionStatus = "A", .Overview_AuthCode = "A" & number, .Overview_OrderID = "O" & number,
                                        .Overview_TransactionID = CStr(number), .Overview_DateTime = Now.ToString("MM/dd/yyyy HH:mm")}
        End If
        Return New PF_Results With {.Overview_TransactionStatus = "D", .RequestStatus = RequestStatusCodes.Failure,
                                    .CardProcResp_CcReturnMsg = "Declined: this payment service takes no payments"}
    End Function
End Module
