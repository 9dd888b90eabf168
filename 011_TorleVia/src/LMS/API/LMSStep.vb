' Workflow step codes grouped by task in blocks of ten: 0–2 generic, 10–11 course, 20–22 grade
' upload, 30–31 assessment, 40–41 and 50–51 grading, then 100 and 101.
Namespace LMS.API

    Friend Enum LMSStep As Long
        'Generic Steps
        SelectLMS = &H0
        Authenticate = &H1
        SelectLMSTask = &H2

        'Course
        SelectCourse = &HA
        DownloadCourse = &HB

        'Upload Grades
        FinalizeGrades = &H14
        ExportGrades = &H15
        ExportTest = &H16

        'Assessment
        SelectAssessment = &H1E
        DownloadAssessment = &H1F

        'Grade
        SelectSessions = &H28
        UploadSessions = &H29
        GradesExported = &H32
        TestExported = &H33

        'Acuity
        Acuity_SelectTest = &H64

        'Brirera
        Brirera_SelectTest = &H65
    End Enum
End Namespace
