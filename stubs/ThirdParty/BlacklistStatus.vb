' Stand-in for LorbeVo.VBLIB: the status of a postoffice's domain blacklist entry.
Namespace LorbeVo.VBLIB

    ''' <summary>
    ''' Status of a DomainBlacklist entry. 1 is a banned domain (ppgDomainBlacklist) and -1 any status,
    ''' so the allowed domains of a restriction and the "*" entry that switches it on take the next values.
    ''' </summary>
    Public Enum BlacklistStatus
        ALLOWED = 2
        LIMITDOMAINS = 3
    End Enum

End Namespace
