Public Enum InvoiceStatus
    SuccessfulPayment
    FailedPaymentMethod
    PaymentMethodDeclined
End Enum

Public Enum AdminNoticeType
    PaymentMethodExpired
    PaymentMethodExpiringThisMonth
    TransactionFailure
End Enum

''' <summary>
''' Values match AccountStatusId in the AccountServiceStatus table.
''' </summary>
Public Enum ServiceStatus
    Active = 0
    Disabled = 1
End Enum

Public Enum MotorClubSource
    Agero = 1
    Allstate = 2
    NationSafeDrivers = 3
End Enum
