# Stand-in for Windows sign-in to the SQL Server stand-in (TDS over loopback, statements run by
# SQLite). Source it (". stubs/sqlserver-env.sh") in the shell that runs the program or the
# tests: Mono's SqlClient signs in with Integrated Security through GSSAPI, and gss-ntlmssp
# takes the NTLM user from the one-line file NTLM_USER_FILE names (DOMAIN:user:password).
NTLM_USER_FILE="${NTLM_USER_FILE:-${TMPDIR:-/tmp}/telvirex-ntlm-user}"
[ -s "$NTLM_USER_FILE" ] || echo 'TELVIREX:telvirex:telvirex' > "$NTLM_USER_FILE"
export NTLM_USER_FILE
