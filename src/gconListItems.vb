''' <summary>
''' Modes handed to the filter task and criteria editors (their Mode field): 0 adds a new item,
''' 1 edits the one named by its ID. The editors also take 2 for a read-only view before deletion.
''' </summary>
Public Enum gconListItems
    gAdd = 0
    gEdit = 1
End Enum
