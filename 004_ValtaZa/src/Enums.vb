' Declares the call enumerations used only inside this assembly and hidden from COM: call
' capability bits, call origins and call change bits.
Imports System.Runtime.InteropServices

' - Common OXO + Phone enumerations:
<Flags(), ComVisible(False)> Friend Enum OxoCallCapabilities
  call_take = 1
  call_clear = 2
  call_hold = 4
  call_reconnect = 8
  call_transfer = 16
  call_blind_transfer = 32
  call_conference = 64
  call_callback = 128
  call_intrude = 256
  call_deflect = 512
  call_generate_dtmf = 1024
  call_start_record = 2048
  call_stop_record = 4096
  call_cancel_record = 8192
  call_pause_record = 16384
  call_continue_record = 32768
  call_cancel_conference = 65536
End Enum

<ComVisible(False)> Friend Enum OxoCallOrigin
  origin_internal_incoming = 5
  origin_external_incoming = 6
  origin_internal_outgoing = 9
  origin_external_outgoing = 10
End Enum

<ComVisible(False)> Friend Enum OxoCallChangeFlag
  callChange_callRef = 512
  callChange_state = 4
  callChange_callIsRedirect = 2
  callChange_name = 1
  ''' <summary>
  ''' Shares the value 1 with callChange_name, just as initialCalledNumber and initialCalledName
  ''' share 16, so a set bit cannot tell which member of either pair changed.
  ''' </summary>
  callChange_number = 1
  callChange_initialCalledNumber = 16
  callChange_initialCalledName = 16
  callChange_origin = 64
  callChange_correlator = 8
  callChange_groupName = 128
  callChange_capabilities = 1024
End Enum
