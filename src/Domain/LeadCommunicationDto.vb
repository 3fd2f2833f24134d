Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>One communication with a lead, as the lead communication page saves it.</summary>
    Public Class LeadCommunicationDto
        Public Property CPC_CODE As String
        Public Property CRC_CODE As String
        Public Property LSC_CODE As String
        Public Property CTC_CODE As String
        Public Property LCC_REMARK As String
        ''' <summary>
        ''' FollowUpDt is stored as LCC_FOLLOWUPDT and EntDate as LCC_DATE, the date that CommSearch
        ''' later shows as LED_DATE.
        ''' </summary>
        Public Property FollowUpDt As DateTime
        Public Property EntDate As DateTime
        Public Property LDC_SLNO As String
        ''' <summary>
        ''' SaveLeadCommunication never writes LCC_SLNO; the table assigns it.
        ''' </summary>
        Public Property LCC_SLNO As String
        Public Property LCC_MHCODE As String
        Public Property UserCode As String
    End Class
End Namespace
