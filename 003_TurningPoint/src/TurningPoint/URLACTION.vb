Namespace TurningPoint
''' <summary>The URL actions a security manager is asked about (urlmon's URLACTION_* values).</summary>
Public Enum URLACTION As UInteger
    MIN = &H1000
    DOWNLOAD_SIGNED_ACTIVEX = &H1001
    DOWNLOAD_UNSIGNED_ACTIVEX = &H1004
    ACTIVEX_RUN = &H1200
    SCRIPT_RUN = &H1400
    HTML_SUBMIT_FORMS = &H1601
    CROSS_DOMAIN_DATA = &H1406
End Enum
End Namespace
