# Orar's updater. Update > Program writes this script to the temp folder and runs it with the
# address of the newest Orar.exe and the path of the running program, then closes the program.
param([string]$url, [string]$path)

# Wait until the program has closed.
while (Get-Process | Where-Object { $_.Id -ne $PID -and ($_.Path -eq $path -or "$($_.CommandLine)".Contains($path)) }) {
    Start-Sleep -Milliseconds 500
}
Invoke-WebRequest -Uri $url -OutFile $path
Start-Process $path
