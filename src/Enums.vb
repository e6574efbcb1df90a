' Declares five enumerations. Three of them pin explicit numbers to their members, so those
' values, not the order of declaration, decide what each member converts to as an integer.
Imports System.Xml.Serialization
Imports System.Security.Cryptography.X509Certificates


Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.Company
Imports OAuth = DevDefined.OAuth.Consumer


Imports garroTia.net.autotask.webservices6
Imports iTextSharp.text.pdf

''' <summary>
''' Implicit values run 0, 1 and 2, so reordering the members changes their integers.
''' </summary>
Public Enum MyobType
    MyobOdbc
    MyobApiLive
    MyobApiLocal
End Enum

Public Enum InvoiceType
    Miscellaneous
    Item
    Professional
    TimeBilling
    Service
End Enum

Public Enum AtExpOperations
    Equals = 0
    NotEqual = 1
    GreaterThan = 2
    LessThan = 3
    GreaterThanorEquals = 4
    LessThanOrEquals = 5
    BeginsWith = 6
    EndsWith = 7
    Contains = 8
    IsNotNull = 9
    IsNull = 10
    IsThisDay = 11
    ''' <summary>
    ''' The brackets escape the Like keyword.
    ''' </summary>
    [Like] = 12
    NotLike = 13
    SoundsLike = 14
End Enum

Public Enum TransactionType
    Sales = 1
    Purchase = 2
End Enum

Public Enum LicenseType
    AutoTask = 1
    ITQuoter = 2
End Enum
