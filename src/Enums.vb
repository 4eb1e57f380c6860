''' <summary>
''' Declares three enumerations: border styles with explicit values 0 to 3, the kinds of edit a
''' model row can take, and evaluation detail fields, which are numbered implicitly from 0 in
''' declaration order.
''' </summary>
Public Enum BorderStyles
    None = 0
    FixedSingle = 1
    Fixed3D = 2
    Sunken = 3
End Enum

Public Enum EvalModelRowEditType
    None
    Blank
    [String]
    [Double]
    [Integer]
    DoublePercentage
    Combobox
    CheckBox
End Enum

Public Enum EvaluationDetails
    Evaluation
    Paddock
    Paddock_Section
    LabTestNo
    Crop
    Variety
    Growing_Season
    Sampling_Date
    Profile_Sampled
    Target_Production
    Area
    Texture
    Colour
    Gravel
    Material_Sampled
    Plant_Weight
    Comparative_Growth_PIF
    Soil_Type_PIF
    Gravel_Present_PIF
End Enum
