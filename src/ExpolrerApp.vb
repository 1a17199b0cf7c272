''' <summary>
''' Holds process-wide language codes and fixed strings used as section markers and field names for
''' image metadata. Because a Module's public members are shared globally, any code can read or
''' change them, and FileListView's constructor reads Lang_code to choose its column headers.
''' </summary>
Module ExpolrerApp

    Public os_Lang_code As String
    Public ui_Lang_code As String
    Public Lang_code As String
    Public xml_data As String = "----- Offline Editing Data -----"
    Public xml_data2 As String = "----- Image Meta Data -----"
    Public xml_event As String = "event"
    Public xml_description As String = "description"
    Public xml_people As String = "people"
    Public xml_start_date As String = "start_date"
    Public xml_end_date As String = "end_date"
    Public xml_location_solvolia As Object = "location_Solvolia"
    Public xml_location As String = "location"
    Public xml_location_other As String = "location_other"
    Public xml_keyword As String = "keyword"
    Public xml_image_subject As String = "image_subject"
    Public xml_photographer As String = "photographer"
    Public xml_provider As String = "provider"
    Public xml_remark As String = "remark"

End Module
