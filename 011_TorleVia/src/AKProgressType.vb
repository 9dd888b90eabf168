''' <summary>
''' Progress update kinds; UpdateParticipantInfo is zero, the default of an unset value.
''' </summary>
Public Enum AKProgressType
    UpdateParticipantInfo
    UpdateResponse
    UpdateFeedback
    UpdateAnswer
End Enum
