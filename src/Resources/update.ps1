# Orar's updater. Update > Program writes this script to the temp folder and runs it with the
# address of the newest Orar.exe and the path of the running program, then closes the program.
param([string]$url, [string]$path)

# Wait until the program that started this script has closed.
$program = (Get-Process -Id $PID).Parent
if ($program -and ($program.Path -eq $path -or "$($program.CommandLine)".Contains($path))) {
    $program.WaitForExit()
}
Invoke-WebRequest -Uri $url -OutFile $path
Start-Process $path
