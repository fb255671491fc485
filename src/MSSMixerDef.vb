' Defines the numeric constants of the MSS mixer layer: mixer kinds, destination, source and
' target component codes, control classes and types, and error codes. There is no code here, only
' compile-time values that callers pass and compare. Each control type is built so that masking it
' with MSSMIX_CONTROL_CLASS_MASK gives its class. The destination, source and target code groups
' sit in separate numeric ranges that share only the zero ignore value.
Option Strict On
Option Explicit On

Module MSSMixerDef

    ' A smattering of constants - the SDK file defining these is too
    ' ugly to handle without an automatic converter.

    ' Use in MSSGetSourceByTargetID, MSSSetSource, and others when the
    ' MSSMIX_SELECTORSIGBITS field of the selector is defined to be
    ' treated as control line instead of Line+Component index.
    Public Const MSSMIX_CONTROL_LINE As Short = -1


    ' Value invalid is used a the OrigVal for controls that have no
    ' value (boolean or button), or as current value for level/multiple
    ' controls when we can't tell the current value of the control.
    Public Const MSSMIX_VALUE_INVALID As Long = &H80000001

    ' Mixer
    Public Const MSSMIX_MIXER_PLAYBACK As Short = &H2000
    Public Const MSSMIX_MIXER_RECORD As Short = &H2001
    ''' <summary>
    ''' Shares the value -1 with MSSMIX_CONTROL_LINE, so a bare -1 cannot tell the two apart without
    ''' knowing which field it came from.
    ''' </summary>
    Public Const MSSMIX_MIXER_UNDEFINED As Short = -1

    ' MixerComponent
    Public Const MSSMIX_DEST_GENERIC_PLAYBACK As Short = &H400
    ''' <summary>
    ''' The two generic destinations sit just above each other at &amp;H400 and &amp;H401, far above
    ''' the specific destination codes that follow.
    ''' </summary>
    Public Const MSSMIX_DEST_GENERIC_RECORD As Short = &H401
    ''' <summary>
    ''' The specific destination codes run from 1 to 8, with 0 for ignore, 9 for undefined and 10
    ''' for current, so every destination code falls between 0 and 10.
    ''' </summary>
    Public Const MSSMIX_DEST_DIGITAL As Short = 1
    Public Const MSSMIX_DEST_HEADPHONES As Short = 2
    Public Const MSSMIX_DEST_LINE As Short = 3
    Public Const MSSMIX_DEST_MONITOR As Short = 4
    Public Const MSSMIX_DEST_SPEAKERS As Short = 5
    Public Const MSSMIX_DEST_TELEPHONE As Short = 6
    Public Const MSSMIX_DEST_IGNORE As Short = 0
    Public Const MSSMIX_DEST_VOICEIN As Short = 7
    Public Const MSSMIX_DEST_WAVEIN As Short = 8
    Public Const MSSMIX_DEST_UNDEFINED As Short = 9
    Public Const MSSMIX_DEST_CURRENT As Short = 10
    ''' <summary>
    ''' Source codes lie between &amp;H11 and &amp;H22 (17 to 34), above every destination code and
    ''' below every target code. The range has gaps at &amp;H12, &amp;H14, &amp;H15, &amp;H17 and
    ''' &amp;H18.
    ''' </summary>
    Public Const MSSMIX_SOURCE_ANALOG As Short = &H19
    Public Const MSSMIX_SOURCE_AUXILIARY As Short = &H1A
    Public Const MSSMIX_SOURCE_COMPACTDISC As Short = &H1B
    Public Const MSSMIX_SOURCE_DIGITAL As Short = &H11
    Public Const MSSMIX_SOURCE_LINE As Short = &H13
    Public Const MSSMIX_SOURCE_MICROPHONE As Short = &H1C
    Public Const MSSMIX_SOURCE_PCSPEAKER As Short = &H1D
    Public Const MSSMIX_SOURCE_SYNTHESIZER As Short = &H1E
    Public Const MSSMIX_SOURCE_TELEPHONE As Short = &H16
    ''' <summary>
    ''' Ignore is 0 for destinations, sources and targets alike, so a zero does not show which of
    ''' the three groups it belongs to.
    ''' </summary>
    Public Const MSSMIX_SOURCE_IGNORE As Short = 0
    Public Const MSSMIX_SOURCE_WAVEOUT As Short = &H1F
    Public Const MSSMIX_SOURCE_MASTERCONTROLS As Short = &H20
    Public Const MSSMIX_SOURCE_UNDEFINED As Short = &H21
    Public Const MSSMIX_SOURCE_CURRENT As Short = &H22
    ''' <summary>
    ''' Target codes run from &amp;H31 to &amp;H36 (49 to 54), with no overlap with the source or
    ''' destination ranges.
    ''' </summary>
    Public Const MSSMIX_TARGET_AUX As Short = &H31
    Public Const MSSMIX_TARGET_MIDIIN As Short = &H32
    Public Const MSSMIX_TARGET_MIDIOUT As Short = &H33
    Public Const MSSMIX_TARGET_IGNORE As Short = 0
    Public Const MSSMIX_TARGET_WAVEIN As Short = &H34
    Public Const MSSMIX_TARGET_WAVEOUT As Short = &H35
    Public Const MSSMIX_TARGET_UNDEFINED As Short = &H36

    ' MixerControl
    Public Const MSSMIX_CONTROL_CLASS_MASK As Short = &H3C0
    ''' <summary>
    ''' The mask &amp;H3C0 covers bits 6 to 9, and each class is a multiple of &amp;H40 from
    ''' &amp;H40 to &amp;H200. Each type is its class plus 1 to 7 in the low bits. For example,
    ''' MSSMIX_CONTROL_TYPE_MUTE &amp;H1C5 And &amp;H3C0 gives &amp;H1C0, the switch class.
    ''' </summary>
    Public Const MSSMIX_CONTROL_CLASS_CUSTOM As Short = &H40
    Public Const MSSMIX_CONTROL_TYPE_CUSTOM As Short = &H41
    ''' <summary>
    ''' Because both undefined values are 0 and 0 And the mask is 0, an undefined type maps to the
    ''' undefined class.
    ''' </summary>
    Public Const MSSMIX_CONTROL_CLASS_UNDEFINED As Short = 0
    Public Const MSSMIX_CONTROL_TYPE_UNDEFINED As Short = 0
    Public Const MSSMIX_CONTROL_CLASS_FADER As Short = &H80
    Public Const MSSMIX_CONTROL_TYPE_BASS As Short = &H81
    Public Const MSSMIX_CONTROL_TYPE_EQUALIZER As Short = &H82
    Public Const MSSMIX_CONTROL_TYPE_FADER As Short = &H83
    Public Const MSSMIX_CONTROL_TYPE_TREBLE As Short = &H84
    Public Const MSSMIX_CONTROL_TYPE_VOLUME As Short = &H85
    ''' <summary>
    ''' &amp;HC0 has both the &amp;H80 and &amp;H40 bits set, so masking a list type such as
    ''' &amp;HC3 gives &amp;HC0 and never the fader or custom class alone.
    ''' </summary>
    Public Const MSSMIX_CONTROL_CLASS_LIST As Short = &HC0
    Public Const MSSMIX_CONTROL_TYPE_MIXER As Short = &HC1
    Public Const MSSMIX_CONTROL_TYPE_MULTIPLESELECT As Short = &HC2
    Public Const MSSMIX_CONTROL_TYPE_MUX As Short = &HC3
    Public Const MSSMIX_CONTROL_TYPE_SINGLESELECT As Short = &HC4
    Public Const MSSMIX_CONTROL_CLASS_METER As Short = &H100
    Public Const MSSMIX_CONTROL_TYPE_BOOLEANMETER As Short = &H101
    Public Const MSSMIX_CONTROL_TYPE_PEAKMETER As Short = &H102
    Public Const MSSMIX_CONTROL_TYPE_SIGNEDMETER As Short = &H103
    Public Const MSSMIX_CONTROL_TYPE_UNSIGNEDMETER As Short = &H104
    Public Const MSSMIX_CONTROL_CLASS_NUMBER As Short = &H140
    Public Const MSSMIX_CONTROL_TYPE_DECIBELS As Short = &H141
    Public Const MSSMIX_CONTROL_TYPE_PERCENT As Short = &H142
    Public Const MSSMIX_CONTROL_TYPE_SIGNED As Short = &H143
    Public Const MSSMIX_CONTROL_TYPE_UNSIGNED As Short = &H144
    Public Const MSSMIX_CONTROL_CLASS_SLIDER As Short = &H180
    Public Const MSSMIX_CONTROL_TYPE_PAN As Short = &H181
    Public Const MSSMIX_CONTROL_TYPE_QSOUNDPAN As Short = &H182
    Public Const MSSMIX_CONTROL_TYPE_SLIDER As Short = &H183
    Public Const MSSMIX_CONTROL_CLASS_SWITCH As Short = &H1C0
    Public Const MSSMIX_CONTROL_TYPE_BOOLEAN As Short = &H1C1
    Public Const MSSMIX_CONTROL_TYPE_BUTTON As Short = &H1C2
    Public Const MSSMIX_CONTROL_TYPE_LOUDNESS As Short = &H1C3
    Public Const MSSMIX_CONTROL_TYPE_MONO As Short = &H1C4
    Public Const MSSMIX_CONTROL_TYPE_MUTE As Short = &H1C5
    Public Const MSSMIX_CONTROL_TYPE_ONOFF As Short = &H1C6
    Public Const MSSMIX_CONTROL_TYPE_STEREOENH As Short = &H1C7
    ''' <summary>
    ''' The time class uses the top bit of the mask: &amp;H202 And &amp;H3C0 gives &amp;H200.
    ''' </summary>
    Public Const MSSMIX_CONTROL_CLASS_TIME As Short = &H200
    Public Const MSSMIX_CONTROL_TYPE_MICROTIME As Short = &H201
    Public Const MSSMIX_CONTROL_TYPE_MILLITIME As Short = &H202

    ' MSS Mixer Error Codes
    Public Const MSSMERR_NOERROR As Long = 0
    ''' <summary>
    ''' Every failure code is negative and success is 0, so a result below zero marks an error.
    ''' </summary>
    Public Const MSSMERR_NOTOPEN As Long = -101
    Public Const MSSMERR_INVALIDSELECTOR As Long = -102
    Public Const MSSMERR_CONTROLNOTFOUND As Long = -103
    Public Const MSSMERR_CONTROLNOTUNDERSTOOD As Long = -104
    Public Const MSSMERR_TOOMANYVALUES As Long = -105
    Public Const MSSMERR_CONTROLDISABLED As Long = -106
    Public Const MSSMERR_CONTROLHASNOVALUES As Long = -107
    Public Const MSSMERR_CONTROLCANTBESET As Long = -108
    Public Const MSSMERR_WRONGDRIVER As Long = -109
    Public Const MSSMERR_BADFILE As Long = -110
    Public Const MSSMERR_BADSTRING As Long = -111
    Public Const MSSMERR_CANNOTSETCONTROL As Long = -112
    Public Const MSSMERR_VALUESNOTSET As Long = -113
    Public Const MSSMERR_DESTNOTFOUND As Long = -114
    Public Const MSSMERR_SOURCENOTFOUND As Long = -115
    Public Const MSSMERR_INVALIDSOURCE As Long = -116
    Public Const MSSMERR_FOUNDMORETHANONE As Long = -117
    Public Const MSSMERR_PARAMETERERROR As Long = -118
    ''' <summary>
    ''' The internal error value stands apart from the consecutive run of codes from -101 to -118.
    ''' </summary>
    Public Const MSSMERR_INTERNALERROR As Long = -999

End Module
