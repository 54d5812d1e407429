Namespace Welmero.Device
''' <summary>
''' Numbering starts at 1, so an unassigned LabelType (0) is not None. Each label also stands under
''' the other names the screens give it (LabelHome, Company ...).
''' </summary>
Public Enum LabelType
    Anniversary = 1
    Birthday = 2
    Mobile = 3
    iPhone = 4
    HomePage = 5
    Home = 6
    Work = 7
    Main = 8
    HomeFax = 9
    WorkFax = 10
    Pager = 11
    Other = 12
    Custom = 13
    None = 14
    LabelAnniversary = Anniversary
    BirthdayDate = Birthday
    LabelBirthday = Birthday
    LabelMobile = Mobile
    MobilePhone = Mobile
    LabelIPhone = iPhone
    HomepageUrl = HomePage
    LabelHomePage = HomePage
    LabelHome = Home
    LabelWork = Work
    Company = Work
    LabelMain = Main
    CompanyMainPhone = Main
    LabelHomeFax = HomeFax
    LabelWorkFax = WorkFax
    CompanyFAX = WorkFax
    LabelPager = Pager
    LabelOther = Other
    LabelCustom = Custom
    ''' <summary>The menu entry that adds a label of the user's.</summary>
    LabelAddCustom = 15
    Phone = 16
    Voice = 17
    OtherPhone = 18
    OtherFax = 19
    Home2 = 20
    Work2 = 21
    ''' <summary>Related people.</summary>
    Father = 22
    LabelFather = Father
    Mother = 23
    LabelMother = Mother
    Parent = 24
    LabelParent = Parent
    Brother = 25
    LabelBrother = Brother
    Sister = 26
    LabelSister = Sister
    Child = 27
    LabelChild = Child
    [Friend] = 28
    LabelFriend = [Friend]
    Spouse = 29
    LabelSpouse = Spouse
    Partner = 30
    LabelPartner = Partner
    Assistant = 31
    LabelAssistant = Assistant
    Manager = 32
    LabelManager = Manager
    RelatedName = 33
    ''' <summary>Labels of the other fields: address, e-mail, web page, blog, group, department, job, post code, note.</summary>
    Address = 34
    Email = 35
    Url = 36
    BlogUrl = 37
    Group = 38
    Department = 39
    JobTitle = 40
    PostCode = 41
    Note = 42
End Enum
End Namespace
