' Enumerations that name a codec's configurable fields and the values each field can take, all
' starting at a NotSet member with value 0. Description attributes from System.ComponentModel
' attach display text to the values of the receiver, transmitter, bit rate and sample rate enums.
' The mode, switch, loopback, status, answer, network and dial enums carry no such text, so only
' their member names identify them. enmFieldType selects which field is meant, and each value enum
' holds that field's settings.
Imports System.ComponentModel

''' <summary>
''' Names a field rather than its value; Encoder and Decoder both take their values from
''' enmZEncoderDecoderStatus.
''' </summary>
Friend Enum enmFieldType
    Receiver
    Transmitter
    Bitrates
    SampleRates
    AESInputMode
    AESOutputMode
    SwitchType
    LoopBack
    Encoder
    Decoder
    AutoAnswer
    Network
    ISDNLine
    DialType
End Enum

Friend Enum enmZReceiver
    <Description("Not Set")>
    NotSet = 0
    <Description("Auto")>
    Auto
    <Description("L3 Dual/Mono")>
    L3DualMono
    <Description("L3")>
    L3
    <Description("G.722")>
    G722
    <Description("L2 Mono 64")>
    L2Mono64
    <Description("L2")>
    L2
    <Description("AAC 64")>
    Aac64
    <Description("AAC")>
    Aac
    <Description("AAC LD Mono 64")>
    AacLDMono64
    <Description("AAC LD")>
    AacLD
    <Description("L2 Mono Half 24")>
    L2MonoHalf24
End Enum



Friend Enum enmZTransmitter
    <Description("Not Set")>
    NotSet
    <Description("L3 Stereo")>
    L3Stereo
    <Description("L3 Joint Stereo")>
    L3JStereo
    <Description("L3 Mono 128")>
    L3Mono128
    <Description("L2 Dual Mono")>
    L3DualMono
    <Description("G.722")>
    G722
    <Description("L2 Stereo")>
    L2Stereo
    <Description("L2 Joint Stereo")>
    L2JStereo
    <Description("L2 Mono 128")>
    L2Mono128
    <Description("L2 Mono 64")>
    L2Mono64
    <Description("L2 Half 64")>
    L2Half64
    <Description("AAC Stereo")>
    AacStereo
    <Description("AAC Joint Stereo")>
    AacJStereo
    <Description("AAC Mono 128")>
    AacMono128
    <Description("AAC Mono 64")>
    AacMono64
    <Description("AAC Joint Stereo")>
    AacJStereo64
    <Description("AAC LD Stereo")>
    AacLDStereo
    <Description("AAC LD Joint Stereo")>
    AacLDJStereo
    <Description("AAC LD Mono 128")>
    AacLDMono128
    <Description("AAC LD Mono 64")>
    AacLDMono64
End Enum

''' <summary>
''' Only 56 and 64 kbps can be expressed here; any other rate has no member.
''' </summary>
Friend Enum enmZBitRates
    <Description("Not Set")>
    NotSet
    <Description("56 kbps")>
    kbps56
    <Description("64 kbps")>
    kbps64
End Enum
Friend Enum enmZSampleRates
    <Description("Not Set")>
    NotSet
    ''' <summary>
    ''' Members encode the rate in the name, so 44.1 kHz becomes sr44100.
    ''' </summary>
    <Description("32 kHz")>
    sr32000
    <Description("44.1 kHz")>
    sr44100
    <Description("48 kHz")>
    sr48000
End Enum

''' <summary>
''' These AES members have no Description, so nothing supplies friendlier display text for them.
''' </summary>
Friend Enum enmZAESInputMode
    NotSet
    SampleRateConversion
    SyncToClockOut
    AnalogIn
    LivewireInput
End Enum

Friend Enum enmZAESOutputMode
    NotSet
    ConvertToAESIn
    NoConversion
    khz32
    khz441
    khz48
    ConvertToClockIn
End Enum


''' <summary>
''' The trailing comments give the region or equipment each ISDN switch protocol belongs to.
''' </summary>
Friend Enum enmZSwitchType
    NotSet
    NationalISDN1 '(North America)
    PTP5ESS '(North America) 
    ETS300 '(Europe, Asia and most of the world) 
    DMS100 '(Alternative to 5ESS, Nortel)
    INS64 '(PBX) Japan
End Enum
''' <summary>
''' Near and Far are the two active loopback settings, beside Off and NotSet.
''' </summary>
Friend Enum enmZLoopback
    NotSet
    Off
    Near
    Far
End Enum
Friend Enum enmZEncoderDecoderStatus
    NotSet
    Unlocked
    Locked
    Other
End Enum
Friend Enum enmZAutoAnswer
    NotSet
    Engaged
    Disengaged
End Enum
Friend Enum enmZNetwork
    NotSet
    ISDN
    V35
    Ethernet
End Enum

Friend Enum enmZDialType
    NotSet
    Zephyr
    Voice
    XportModem
End Enum
