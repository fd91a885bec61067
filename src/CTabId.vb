''' <summary>
''' The TabId values of the built-in tabs in the Tabs table. CTabs chooses the class that shows a
''' tab by them; ids not listed here are search tabs (CTab) or, with ProtocolFlag, protocol tabs.
''' </summary>
Public Class CTabId
    Public Const tFind As Short = -1            ' Find (CTabFind)
    Public Const tProtocols As Short = -4       ' Protocols (CTabProtocol)
    Public Const tAll As Short = -5             ' the body area search over every category, "All" (CTab)
    Public Const tClientHistory As Short = -6   ' Client History (CTabClient)
    Public Const tEdTopics As Short = -7        ' Ed. Topics (CTabTopic)
    Public Const tDiscRecord As Short = 8       ' protocol tab named by its Tabs row (CTabProtocol)
    Public Const tFilter As Short = 9           ' protocol tab named by its Tabs row (CTabProtocol)
    Public Const tTherTopics As Short = -11     ' Thera-Band Info topics (CTabTopic)
    Public Const tInfo4 As Short = -12          ' More Exercises (CTabInfo4)
    Public Const tBLH As Short = -14            ' Biofreeze Info topics (CTabTopic)
    Public Const tInfo3 As Short = -15          ' Client Reimbursement (CTabInfo3)
    Public Const tInfo5 As Short = -16          ' Learn How to Use (CTabInfo5)
    Public Const tFavorites As Short = -17      ' Favorites (CTabFavorite)
    Public Const tInfo1 As Short = -18          ' More Exercises (CTabInfo)
End Class
