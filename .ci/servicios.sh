# Se carga con "source" desde .ci/run e iniciar.sh: arranca PostgreSQL (si no corría), hace una
# base nueva con sql/schema.sql y sql/seed.sql y arranca el sustituto de SQL Server
# (stubs/SqlServerStandIn) en el puerto de la cadena de conexión del programa, y el sustituto de
# correo (stubs/SmtpSink) en el puerto SmtpPuerto, que deja los mensajes en la carpeta CarpetaCorreo
# (ambos de src/App.config). Al salir detiene solo lo que arrancó.
PG_CADENA="Host=127.0.0.1;Port=5432;Username=cyledor;Password=cyledor;Database=cyledor"
pg_arrancado=no
if ! pg_ctlcluster 15 main status >/dev/null 2>&1; then
    pg_ctlcluster 15 main start
    pg_arrancado=yes
fi
su postgres -c "psql -qtAc \"SELECT 1 FROM pg_roles WHERE rolname = 'cyledor'\"" | grep -q 1 ||
    su postgres -c "psql -qc \"CREATE ROLE cyledor LOGIN SUPERUSER PASSWORD 'cyledor'\""
su postgres -c "dropdb --if-exists cyledor && createdb -O cyledor cyledor"

dotnet build stubs/SqlServerStandIn/SqlServerStandIn.vbproj -c Release
dotnet build stubs/SmtpSink/SmtpSink.vbproj -c Release
mono stubs/SqlServerStandIn/bin/Release/net48/SqlServerStandIn.exe --config src/App.config --pg "$PG_CADENA" \
    --load sql/schema.sql --load sql/seed.sql > /tmp/cyledor-sqlserver.log 2>&1 &
sustituto=$!
ajuste() { sed -n "s/.*key=\"$1\" value=\"\([^\"]*\)\".*/\1/p" src/App.config; }
mono stubs/SmtpSink/bin/Release/net48/SmtpSink.exe --port "$(ajuste SmtpPuerto)" --dir "$(ajuste CarpetaCorreo)" \
    > /tmp/cyledor-correo.log 2>&1 &
correo=$!
detiene_servicios() {
    kill "$sustituto" 2>/dev/null || true
    kill "$correo" 2>/dev/null || true
    if [ "$pg_arrancado" = yes ]; then pg_ctlcluster 15 main stop; fi
}
trap detiene_servicios EXIT
espera() {  # espera a que el proceso $2 escriba "listening" en su bitácora $1
    for _ in $(seq 60); do
        grep -q listening "$1" && return 0
        kill -0 "$2" 2>/dev/null || { cat "$1"; exit 1; }
        sleep 1
    done
}
espera /tmp/cyledor-sqlserver.log "$sustituto"
espera /tmp/cyledor-correo.log "$correo"
