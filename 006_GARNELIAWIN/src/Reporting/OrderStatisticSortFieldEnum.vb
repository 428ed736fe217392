' Fields by which an order statistic can be sorted, starting with Number.
Namespace Reporting
Public Enum OrderStatisticSortFieldEnum
    Number
    Reference
    Description
    Fulfillment
    State
    SlaveName
End Enum
End Namespace
